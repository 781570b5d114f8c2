/*
 * Plain scaling, alarm and meter-consult dialogs for the set editors. Each has a subclass for a
 * data collector set and one for an SD card set. The scaling and alarm bases keep the channel. On
 * OK they call a virtual save hook and then set DialogResult.OK, and each subclass forwards the
 * hook to its editor's ScalingSave or AlarmSave with the channel. Cancel closes through
 * CancelButton without calling the hook. Their controls are public, so the editor fills them
 * before showing the dialog and reads them inside the hook. The consult dialog lists the known
 * meters whose model name matches the set's model.
 */
using System;
using System.Collections;
using System.Drawing;
using System.Windows.Forms;
using DataStructFile;
using LR5092;

namespace Daltedor
{
    /// <summary>
    /// The plain form of the scaling dialogs of the set editors: scaling on or off, given by two
    /// example points (first tab) or by the coefficients (second tab), the unit prefix and text,
    /// and the decimals. The editor that opens the dialog fills it; OK hands it back to the
    /// editor's ScalingSave.
    /// </summary>
    public class IScalingSetingWnd : Form
    {
        /// <summary>
        /// These controls are public because the opening editor writes and reads them directly.
        /// </summary>
        public CheckBox ChkIsUseScaling;
        public TabControl TbcScaling;
        public TextBox TxtScalingOriginalDataA;
        public TextBox TxtScalingOriginalDataB;
        public TextBox TxtScalingResultA;
        public TextBox TxtScalingResultB;
        public TextBox TxtScalingCoefficientA;
        public TextBox TxtScalingCoefficientB;
        public ComboBox CboExp;
        public TextBox TxtExpStr;
        public Label LblExp;
        public Label LblMeterUnit;
        public CheckBox ChkPoint;
        public ComboBox CboPoint;
        private Button BtnOK;
        private Button BtnCancel;

        /// <summary>
        /// The channel, 1 or 2.
        /// </summary>
        protected readonly int m_iCHNum;

        /// <summary>
        /// The constructor is protected, so only the subclasses create this dialog. The title is
        /// the runtime type name and the channel, for example "ISDCardSetScalingSeting CH2". The
        /// items from GetExp and GetPoint must expose the property names given as display and value
        /// members.
        /// </summary>
        protected IScalingSetingWnd(int iCHNum)
        {
            m_iCHNum = iCHNum;
            InitializeComponent();
            this.Name = GetType().Name;
            this.Text = GetType().Name + " CH" + iCHNum.ToString();
            CboExp.DisplayMember = "ExpStr";
            CboExp.ValueMember = "Index";
            CboExp.DataSource = LR5092CollectorSet.GetExp();
            CboPoint.DisplayMember = "StrPoint";
            CboPoint.ValueMember = "Point";
            CboPoint.DataSource = LR5092CollectorSet.GetPoint();
        }

        /// <summary>
        /// The editor takes the values of the dialog.
        /// </summary>
        protected virtual void ScalingSave()
        {
        }

        /// <summary>
        /// The decimals list can be used only while its box is checked.
        /// </summary>
        private void ChkPoint_CheckedChanged(object sender, EventArgs e)
        {
            CboPoint.Enabled = ChkPoint.Checked;
        }

        /// <summary>
        /// The hook runs before DialogResult is set. Setting DialogResult closes the modal dialog,
        /// so if the hook throws, the dialog stays open.
        /// </summary>
        private void BtnOK_Click(object sender, EventArgs e)
        {
            ScalingSave();
            this.DialogResult = DialogResult.OK;
        }

        /// <summary>
        /// Adds a label and a text box on one row and returns the box. The label shows the box's
        /// name and sits 3 pixels lower so that its text lines up. The callers space the rows 24
        /// pixels apart.
        /// </summary>
        private static TextBox AddTextBox(Control parent, string strName, int iTop)
        {
            Label label = new Label();
            label.Text = strName;
            label.Location = new Point(8, iTop + 3);
            label.Size = new Size(170, 16);
            TextBox textBox = new TextBox();
            textBox.Name = strName;
            textBox.Location = new Point(180, iTop);
            textBox.Size = new Size(120, 19);
            parent.Controls.Add(label);
            parent.Controls.Add(textBox);
            return textBox;
        }

        /// <summary>
        /// The two tab pages are locals and can be reached only through TbcScaling. The first holds
        /// the two original/result pairs, and the second holds coefficients A and B.
        /// </summary>
        private void InitializeComponent()
        {
            this.ChkIsUseScaling = new CheckBox();
            this.TbcScaling = new TabControl();
            TabPage tabExample = new TabPage();
            TabPage tabCoefficient = new TabPage();
            this.CboExp = new ComboBox();
            this.TxtExpStr = new TextBox();
            this.LblExp = new Label();
            this.LblMeterUnit = new Label();
            this.ChkPoint = new CheckBox();
            this.CboPoint = new ComboBox();
            this.BtnOK = new Button();
            this.BtnCancel = new Button();
            this.SuspendLayout();
            this.ChkIsUseScaling.Name = "ChkIsUseScaling";
            this.ChkIsUseScaling.Text = "ChkIsUseScaling";
            this.ChkIsUseScaling.Location = new Point(12, 10);
            this.ChkIsUseScaling.Size = new Size(300, 20);
            this.TbcScaling.Location = new Point(12, 36);
            this.TbcScaling.Size = new Size(330, 130);
            this.TbcScaling.TabPages.Add(tabExample);
            this.TbcScaling.TabPages.Add(tabCoefficient);
            tabExample.Text = "1";
            tabCoefficient.Text = "2";
            this.TxtScalingOriginalDataA = AddTextBox(tabExample, "TxtScalingOriginalDataA", 8);
            this.TxtScalingResultA = AddTextBox(tabExample, "TxtScalingResultA", 32);
            this.TxtScalingOriginalDataB = AddTextBox(tabExample, "TxtScalingOriginalDataB", 56);
            this.TxtScalingResultB = AddTextBox(tabExample, "TxtScalingResultB", 80);
            this.TxtScalingCoefficientA = AddTextBox(tabCoefficient, "TxtScalingCoefficientA", 8);
            this.TxtScalingCoefficientB = AddTextBox(tabCoefficient, "TxtScalingCoefficientB", 32);
            this.LblMeterUnit.Location = new Point(12, 176);
            this.LblMeterUnit.Size = new Size(100, 16);
            this.CboExp.DropDownStyle = ComboBoxStyle.DropDownList;
            this.CboExp.Location = new Point(120, 172);
            this.CboExp.Size = new Size(60, 20);
            this.TxtExpStr.Location = new Point(186, 172);
            this.TxtExpStr.Size = new Size(100, 19);
            this.LblExp.Location = new Point(292, 176);
            this.LblExp.Size = new Size(60, 16);
            this.ChkPoint.Name = "ChkPoint";
            this.ChkPoint.Text = "ChkPoint";
            this.ChkPoint.Location = new Point(12, 200);
            this.ChkPoint.Size = new Size(160, 20);
            this.ChkPoint.CheckedChanged += new EventHandler(this.ChkPoint_CheckedChanged);
            this.CboPoint.DropDownStyle = ComboBoxStyle.DropDownList;
            this.CboPoint.Location = new Point(186, 200);
            this.CboPoint.Size = new Size(60, 20);
            this.BtnOK.Text = DialogResult.OK.ToString();
            this.BtnOK.Location = new Point(176, 232);
            this.BtnOK.Size = new Size(80, 26);
            this.BtnOK.Click += new EventHandler(this.BtnOK_Click);
            this.BtnCancel.Text = DialogResult.Cancel.ToString();
            this.BtnCancel.DialogResult = DialogResult.Cancel;
            this.BtnCancel.Location = new Point(262, 232);
            this.BtnCancel.Size = new Size(80, 26);
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new Size(354, 268);
            this.Controls.AddRange(new Control[] { this.ChkIsUseScaling, this.TbcScaling, this.LblMeterUnit, this.CboExp, this.TxtExpStr, this.LblExp, this.ChkPoint, this.CboPoint, this.BtnOK, this.BtnCancel });
            this.CancelButton = this.BtnCancel;
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.ShowInTaskbar = false;
            this.StartPosition = FormStartPosition.CenterParent;
            this.ResumeLayout(false);
        }
    }

    /// <summary>The scaling of a channel of a data collector set (IDataCollectorSetEdit.ShowScaling).</summary>
    public class IDataCollectorSeScalingSeting : IScalingSetingWnd
    {
        /// <summary>
        /// The editor that opened the dialog, which receives the save.
        /// </summary>
        private readonly IDataCollectorSetEdit m_Edit;

        /// <param name="iModuleKind">The model of the set (LR500ModelKind).</param>
        public IDataCollectorSeScalingSeting(int iCHNum, IDataCollectorSetEdit edit, int iModuleKind) : base(iCHNum)
        {
            m_Edit = edit;
            // This replaces the base title with the model name. A number that is not a defined
            // LR500ModelKind value shows as the number itself.
            this.Text = ((LR500ModelKind)iModuleKind).ToString() + " CH" + iCHNum.ToString();
        }

        protected override void ScalingSave()
        {
            // The editor reads the values for this channel from the public controls.
            m_Edit.ScalingSave(m_iCHNum);
        }
    }

    /// <summary>The scaling of a channel of an SD card set (ISDCardSetEdit.ShowScaling).</summary>
    public class ISDCardSetScalingSeting : IScalingSetingWnd
    {
        private readonly ISDCardSetEdit m_Edit;

        public ISDCardSetScalingSeting(int iCHNum, ISDCardSetEdit edit) : base(iCHNum)
        {
            m_Edit = edit;
        }

        protected override void ScalingSave()
        {
            m_Edit.ScalingSave(m_iCHNum);
        }
    }

    /// <summary>
    /// The plain form of the alarm dialogs of the set editors: alarm on or off and its upper and
    /// lower limits with their unit. The editor that opens the dialog fills it; OK hands it back
    /// to the editor's AlarmSave.
    /// </summary>
    public class IAlarmSetingWnd : Form
    {
        /// <summary>
        /// These controls are public so the editor fills them before showing the dialog and reads
        /// them back in AlarmSave.
        /// </summary>
        public CheckBox ChkIsUse;
        public TextBox TxtHiLimt;
        public TextBox TxtLimit;
        public Label LblUp;
        public Label LblLow;
        public Label label3;
        private Label label2;
        private Button BtnOK;
        private Button BtnCancel;

        /// <summary>
        /// The channel, 1 or 2.
        /// </summary>
        protected readonly int m_iCHNum;

        protected IAlarmSetingWnd(int iCHNum)
        {
            m_iCHNum = iCHNum;
            InitializeComponent();
            this.Name = GetType().Name;
            this.Text = GetType().Name + " CH" + iCHNum.ToString();
        }

        /// <summary>
        /// The editor takes the values of the dialog.
        /// </summary>
        protected virtual void AlarmSave()
        {
        }

        /// <summary>
        /// The save comes before DialogResult is set, just as in the scaling dialog.
        /// </summary>
        private void BtnOK_Click(object sender, EventArgs e)
        {
            AlarmSave();
            this.DialogResult = DialogResult.OK;
        }

        private void InitializeComponent()
        {
            this.ChkIsUse = new CheckBox();
            this.label2 = new Label();
            this.TxtHiLimt = new TextBox();
            this.LblUp = new Label();
            this.label3 = new Label();
            this.TxtLimit = new TextBox();
            this.LblLow = new Label();
            this.BtnOK = new Button();
            this.BtnCancel = new Button();
            this.SuspendLayout();
            this.ChkIsUse.Name = "ChkIsUse";
            this.ChkIsUse.Text = "ChkIsUse";
            this.ChkIsUse.Location = new Point(12, 10);
            this.ChkIsUse.Size = new Size(260, 20);
            this.label2.Text = "TxtHiLimt";
            this.label2.Location = new Point(12, 43);
            this.label2.Size = new Size(90, 16);
            this.TxtHiLimt.Location = new Point(104, 40);
            this.TxtHiLimt.Size = new Size(100, 19);
            this.LblUp.Location = new Point(210, 43);
            this.LblUp.Size = new Size(70, 16);
            this.label3.Text = "TxtLimit";
            this.label3.Location = new Point(12, 71);
            this.label3.Size = new Size(90, 16);
            this.TxtLimit.Location = new Point(104, 68);
            this.TxtLimit.Size = new Size(100, 19);
            this.LblLow.Location = new Point(210, 71);
            this.LblLow.Size = new Size(70, 16);
            this.BtnOK.Text = DialogResult.OK.ToString();
            this.BtnOK.Location = new Point(112, 100);
            this.BtnOK.Size = new Size(80, 26);
            this.BtnOK.Click += new EventHandler(this.BtnOK_Click);
            this.BtnCancel.Text = DialogResult.Cancel.ToString();
            this.BtnCancel.DialogResult = DialogResult.Cancel;
            this.BtnCancel.Location = new Point(198, 100);
            this.BtnCancel.Size = new Size(80, 26);
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new Size(290, 136);
            this.Controls.AddRange(new Control[] { this.ChkIsUse, this.label2, this.TxtHiLimt, this.LblUp, this.label3, this.TxtLimit, this.LblLow, this.BtnOK, this.BtnCancel });
            this.CancelButton = this.BtnCancel;
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.ShowInTaskbar = false;
            this.StartPosition = FormStartPosition.CenterParent;
            this.ResumeLayout(false);
        }
    }

    /// <summary>The alarm of a channel of a data collector set (IDataCollectorSetEdit.ShowAlarm).</summary>
    public class IDataCollectorSetAlarmSeting : IAlarmSetingWnd
    {
        private readonly IDataCollectorSetEdit m_Edit;

        public IDataCollectorSetAlarmSeting(int iCHNum, IDataCollectorSetEdit edit) : base(iCHNum)
        {
            m_Edit = edit;
        }

        protected override void AlarmSave()
        {
            m_Edit.AlarmSave(m_iCHNum);
        }
    }

    /// <summary>The alarm of a channel of an SD card set (ISDCardSetEdit.ShowAlarm).</summary>
    public class ISDCardSetAlarmSeting : IAlarmSetingWnd
    {
        private readonly ISDCardSetEdit m_Edit;
        public Label m_UpperLimitValueLabel;
        public Label m_LowerLimitValueLabel;

        public ISDCardSetAlarmSeting(int iCHNum, ISDCardSetEdit edit) : base(iCHNum)
        {
            m_Edit = edit;
            // These are the same Label objects as the base's limit unit labels, under a second
            // pair of names.
            m_UpperLimitValueLabel = LblUp;
            m_LowerLimitValueLabel = LblLow;
        }

        protected override void AlarmSave()
        {
            m_Edit.AlarmSave(m_iCHNum);
        }
    }

    /// <summary>
    /// The plain form of the consult dialogs of the set editors: the small data meters of the
    /// set's model that the program knows (list, MinitypeDataMeterSetEquipmentConnectDataStruct),
    /// attached or kept on the PC.
    /// </summary>
    public class IConsultMDMSetingWnd : Form
    {
        /// <summary>
        /// The meters of the model (MinitypeDataMeterSetEquipmentConnectDataStruct).
        /// </summary>
        public ArrayList list = new ArrayList();
        private ListBox m_ConsultMDMListBox;
        private Button BtnOK;
        private Button BtnCancel;

        /// <summary>
        /// The model number is turned into its LR500ModelKind name and compared with each meter's
        /// model name. The connected meters are added first, then the ones not connected. The list
        /// and the list box grow together, so their indexes match.
        /// </summary>
        protected IConsultMDMSetingWnd(int iModuleKind)
        {
            InitializeComponent();
            this.Name = GetType().Name;
            string strModelName = ((LR500ModelKind)iModuleKind).ToString();
            this.Text = strModelName;
            foreach (ArrayList equipments in new ArrayList[] { DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct, DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct })
            {
                foreach (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct equipment in equipments)
                {
                    if (equipment.m_strEquipmentModelName == strModelName)
                    {
                        list.Add(equipment);
                        m_ConsultMDMListBox.Items.Add(equipment.m_strEquipmentModelName + " (" + equipment.m_strEquipmentSerialNumber + ") " + equipment.m_strEquipmentMachineGenusComment);
                    }
                }
            }
        }

        /// <summary>
        /// Here OK and Cancel set DialogResult themselves with no hook. Enter stands for OK and Esc
        /// for Cancel.
        /// </summary>
        private void InitializeComponent()
        {
            this.m_ConsultMDMListBox = new ListBox();
            this.BtnOK = new Button();
            this.BtnCancel = new Button();
            this.SuspendLayout();
            this.m_ConsultMDMListBox.Location = new Point(12, 12);
            this.m_ConsultMDMListBox.Size = new Size(360, 160);
            this.BtnOK.Text = DialogResult.OK.ToString();
            this.BtnOK.DialogResult = DialogResult.OK;
            this.BtnOK.Location = new Point(206, 180);
            this.BtnOK.Size = new Size(80, 26);
            this.BtnCancel.Text = DialogResult.Cancel.ToString();
            this.BtnCancel.DialogResult = DialogResult.Cancel;
            this.BtnCancel.Location = new Point(292, 180);
            this.BtnCancel.Size = new Size(80, 26);
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new Size(384, 216);
            this.Controls.AddRange(new Control[] { this.m_ConsultMDMListBox, this.BtnOK, this.BtnCancel });
            this.AcceptButton = this.BtnOK;
            this.CancelButton = this.BtnCancel;
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.ShowInTaskbar = false;
            this.StartPosition = FormStartPosition.CenterParent;
            this.ResumeLayout(false);
        }
    }

    /// <summary>The small data meters to consult for a data collector set.</summary>
    public class IDataCollectorSetConsultMDMSeting : IConsultMDMSetingWnd
    {
        /// <param name="iMessageID">The set edited (IDataCollectorSetEdit._MessageID).</param>
        public IDataCollectorSetConsultMDMSeting(int iModuleKind, int iMessageID, int iMessageType) : base(iModuleKind)
        {
        }
    }

    /// <summary>The small data meters to consult for an SD card set.</summary>
    public class ISDCardSetConsultMDMSeting : IConsultMDMSetingWnd
    {
        /// <summary>
        /// Nothing is added to the base; the model number alone picks the meters.
        /// </summary>
        public ISDCardSetConsultMDMSeting(int iModuleKind) : base(iModuleKind)
        {
        }
    }
}
