using System;
using System.Globalization;
using System.Resources;
using System.Windows.Forms;
using Brilavel.LR5000Utility;
using DataStructFile;
using SerialCommunication;

namespace Daltedor
{
    /// <summary>
    /// The members of the small data meter settings screen that its pieces use and do not declare.
    /// </summary>
    public partial class IMinitypeDataMeterSet : UserControl
    {
        private ResourceManager controlManager = ResClass.GetResourceManager("JalvoZa.Res_MiniMachine.Res_IMinitypeDataMeterSet");

        private System.Windows.Forms.Label m_MinitypeDataMeterSetStartTimeLabel;
        private System.Windows.Forms.Button m_MinitypeDataMeterSetSetingRead;
        private System.Windows.Forms.SaveFileDialog m_MDMSetSaveFileDialog;
        private System.Windows.Forms.OpenFileDialog m_MDMSetOpenFileDialog;
        private System.Windows.Forms.GroupBox m_MinitypeDataMeterSetEquipmentGroupBox;
        private System.Windows.Forms.GroupBox m_MinitypeDataMeterSetRegisterGroupBox;
        private System.Windows.Forms.Label m_MinitypeDataMeterSetEngineGenusRemarkLabel;
        private System.Windows.Forms.Label m_MinitypeDataMeterSetSaveElectricPowerSetLabel;
        private System.Windows.Forms.Label m_MinitypeDataMeterSetCHOneRemarkLabel;
        private System.Windows.Forms.Label m_MinitypeDataMeterSetCHTwoRemarkLabel;
        private System.Windows.Forms.Label m_MinitypeDataMeterSetRegisterIntervalLabel;
        private System.Windows.Forms.Label m_MinitypeDataMeterSetRegisterStartMethodLabel;
        private System.Windows.Forms.Label m_MinitypeDataMeterSetRegisterStopMethodLabel;
        private System.Windows.Forms.Button m_MinitypeDataMeterSetSendSetingButton;
        private System.Windows.Forms.Button m_MinitypeDataMeterSetSendMachineryTimeButton;
        private System.Windows.Forms.Button m_MinitypeDataMeterSetDeltedDataButton;
        private System.Windows.Forms.Button m_MinitypeDataMeterSetCopySetingButton;
        private System.Windows.Forms.Button m_MinitypeDataMeterSetSaveSetingButton;
        private System.Windows.Forms.Button m_MinitypeDataMeterSetOpenSetingButton;
        private System.Windows.Forms.Button m_MinitypeDataMeterSetReturnButton;

        public IMinitypeDataMeterSet()
        {
            InitializeComponent();
        }

        /// <summary>
        /// False while the drop-down calendar of the stop time is open.
        /// </summary>
        private bool m_bStopTimeIsInput = true;

        private SerialCommunicationClass GetSerialCommunication()
        {
            return (SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject();
        }

        /// <summary>
        /// A time as text in the form the callers read back with the invariant culture: now when
        /// bIsNow, else the start time (bIsStartTime) or the stop time set on the screen.
        /// </summary>
        private string GetCurrentSystemGoodDifferentiateTime(bool bIsNow, bool bIsStartTime)
        {
            DateTime time;
            if (bIsNow)
            {
                time = DateTime.Now;
            }
            else if (bIsStartTime)
            {
                time = m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Value;
            }
            else
            {
                time = m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Value;
            }
            return time.ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// The recording interval in seconds; -1 for the half second.
        /// </summary>
        private long GetRegisterIntervalSeconds(string strRegisterInterval)
        {
            int iSeconds = GetSerialCommunication().RegisterIntervalSecStringToInt(strRegisterInterval);
            return iSeconds == 0 ? -1 : iSeconds;
        }

        /// <summary>
        /// True, after telling the user, when the half-second interval is chosen with the second
        /// recording mode, which the meters do not take.
        /// </summary>
        private bool RegisterIntervalSelectIsRight()
        {
            if (m_MinitypeDataMeterSetRegisterIntervalComboBox.SelectedIndex == 0 && m_MinitypeDataMeterSetRegisterModeComboBox.SelectedIndex == 1)
            {
                IMinitypeDataMeterSetRegisterIntervalSelectIsErrorWnd errorWnd = new IMinitypeDataMeterSetRegisterIntervalSelectIsErrorWnd();
                errorWnd.ShowDialog();
                return true;
            }
            return false;
        }

        /// <summary>
        /// False, after telling the user, when a start or stop time given on the screen lies in
        /// the past (start method 2, stop methods 2 and 3 are times).
        /// </summary>
        private bool RegisterStartTimeAndStopTimeIsReght()
        {
            DateTime now = DateTime.Now;
            if ((m_MinitypeDataMeterSetRegisterStartMethodComboBox.SelectedIndex == 2 && m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Value < now)
                || (m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndex > 1 && m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Value <= now))
            {
                IMinitypeDataMeterSetTimeInputError errorWnd = new IMinitypeDataMeterSetTimeInputError();
                errorWnd.ShowDialog();
                return false;
            }
            return true;
        }

        /// <summary>
        /// The recording intervals are the texts the communication class reads back (index 0 to
        /// 15); the one-day interval is offered for LR5061 only, as for the data collector's sets.
        /// </summary>
        private void SetRegisterIntervalIsShowOneDay()
        {
            for (int i = m_MinitypeDataMeterSetRegisterIntervalComboBox.Items.Count; i < 0x10; i++)
            {
                m_MinitypeDataMeterSetRegisterIntervalComboBox.Items.Add(GetSerialCommunication().RegisterIntervalIntToString(i));
            }
            string strOneDay = GetSerialCommunication().RegisterIntervalIntToString(0x10);
            bool bIsShowOneDay = DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName == "LR5061";
            if (bIsShowOneDay && !m_MinitypeDataMeterSetRegisterIntervalComboBox.Items.Contains(strOneDay))
            {
                m_MinitypeDataMeterSetRegisterIntervalComboBox.Items.Add(strOneDay);
            }
            else if (!bIsShowOneDay)
            {
                m_MinitypeDataMeterSetRegisterIntervalComboBox.Items.Remove(strOneDay);
            }
        }

        /// <summary>
        /// Reading the settings from the meter is offered only while the meter chosen is attached.
        /// </summary>
        public void SetReadEquipmentSetButtonIsUse()
        {
            if (this.InvokeRequired)
            {
                this.Invoke(new MethodInvoker(SetReadEquipmentSetButtonIsUse));
                return;
            }
            m_MinitypeDataMeterSetSetingRead.Enabled = ((MainWindow)this.ParentForm).GetMinitypeDataMeterSetIsConnect(
                DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName,
                DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber);
        }

        /// <summary>
        /// The settings being edited get the values of a meter that has no settings yet (as
        /// IMinitypeDataMeterSetEquipmentShow gives a newly attached meter).
        /// </summary>
        private void InvalidStructDefaultValue()
        {
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetSaveElectricPowerSet = -1;
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneRemark = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoRemark = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneCHUser = 0;
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneMeterageArea = 0;
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWorryUnnecessarily = 0;
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneWarmUpTime = 0;
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingUnit = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneAlarmInput = -1;
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoCHUser = -1;
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoMeterageArea = -1;
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoWorryUnnecessarily = -10;
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingUnit = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoAlarmInput = -1;
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterInterval = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStartMethod = -1;
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStartTime = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterStopMethod = -1;
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetRegisterStopTime = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetSavePrecontractTimeData = false;
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetRegisterMode = -1;
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling = false;
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataA = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalDataB = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultA = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResultB = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneRadixPointPlace = false;
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHOneRadixPointPlace = -1;
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneOriginalData = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingResult = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColOne = false;
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling = false;
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataA = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalDataB = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultA = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResultB = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoRadixPointPlace = false;
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_iInputEquipmentSetCHTwoRadixPointPlace = -1;
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoOriginalData = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingResult = "";
            DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputIsUserTransformColTwo = false;
        }
        /// <summary>
        /// Shows the channel panels and the CH2 comment of the model of the meter chosen, as
        /// ShowCurrentSelectEquipmentSetData fills them.
        /// </summary>
        public void SetShowMeterageMethodWnd()
        {
            string strModelName = DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName;
            m_MeterageMethodCHOneOne.Visible = strModelName == "LR5001" || strModelName == "LR5011" || strModelName == "LR5031";
            m_MeterageMethodCHOneTwo.Visible = strModelName == "LR5041" || strModelName == "LR5042" || strModelName == "LR5043";
            m_MeterageMethodCHOneThree.Visible = strModelName == "LR5061";
            m_MeterageMethodCHOneFour.Visible = strModelName == "LR5021";
            m_MeterageMethodCHOneFive.Visible = strModelName == "LR5051";
            m_MeterageMethodCHTwoOne.Visible = strModelName == "LR5001";
            m_MeterageMethodCHTwoTwo.Visible = strModelName == "LR5021";
            m_MeterageMethodCHTwoThree.Visible = strModelName == "LR5051";
            m_MinitypeDataMeterSetCHTwoRemarkEdit.Enabled = strModelName == "LR5001" || strModelName == "LR5021" || strModelName == "LR5051";
        }

        private static void AddItems(ComboBox comboBox, ResourceManager manager, string strKey, int iFirst, int iLast)
        {
            for (int i = iFirst; i <= iLast; i++)
            {
                comboBox.Items.Add(manager.GetString(strKey + i.ToString()));
            }
        }

        private void InitializeComponent()
        {
            this.m_MinitypeDataMeterSetEquipmentGroupBox = new System.Windows.Forms.GroupBox();
            this.m_MinitypeDataMeterSetEngineGenusRemarkLabel = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterSetEngineGenusRemarkEdit = new System.Windows.Forms.TextBox();
            this.m_MinitypeDataMeterSetSaveElectricPowerSetLabel = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterSetSaveElectricPowerSetComboBox = new System.Windows.Forms.ComboBox();
            this.m_MinitypeDataMeterSetCHOneRemarkLabel = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterSetCHOneRemarkEidt = new System.Windows.Forms.TextBox();
            this.m_MinitypeDataMeterSetCHTwoRemarkLabel = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterSetCHTwoRemarkEdit = new System.Windows.Forms.TextBox();
            this.m_MinitypeDataMeterSetRegisterGroupBox = new System.Windows.Forms.GroupBox();
            this.m_MinitypeDataMeterSetRegisterIntervalLabel = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterSetRegisterIntervalComboBox = new System.Windows.Forms.ComboBox();
            this.m_MinitypeDataMeterSetRegisterStartMethodLabel = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterSetRegisterStartMethodComboBox = new System.Windows.Forms.ComboBox();
            this.m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker = new DateTimePickerParse();
            this.m_MinitypeDataMeterSetRegisterStopMethodLabel = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterSetRegisterStopMethodComboBox = new System.Windows.Forms.ComboBox();
            this.m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker = new DateTimePickerParse();
            this.m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox = new System.Windows.Forms.CheckBox();
            this.label9 = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterSetRegisterModeComboBox = new System.Windows.Forms.ComboBox();
            this.saveLabel = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterSetSaveHourComboBox = new System.Windows.Forms.ComboBox();
            this.m_MinitypeDataMeterSetStartTimeLabel = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterToLabel = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterSetStopTimeLabel = new System.Windows.Forms.Label();
            this.m_MeterageMethodCHOneOne = new IMeterageMethodCHOneOne();
            this.m_MeterageMethodCHOneTwo = new IMeterageMethodCHOneTwo();
            this.m_MeterageMethodCHOneThree = new IMeterageMethodCHOneThree();
            this.m_MeterageMethodCHOneFour = new IMeterageMethodCHOneFour();
            this.m_MeterageMethodCHOneFive = new IMeterageMethodCHOneFive();
            this.m_MeterageMethodCHTwoOne = new IMeterageMethodCHTwoOne();
            this.m_MeterageMethodCHTwoTwo = new IMeterageMethodCHTwoTwo();
            this.m_MeterageMethodCHTwoThree = new IMeterageMethodCHTwoThree();
            this.m_MinitypeDataMeterSetSetingRead = new System.Windows.Forms.Button();
            this.m_MinitypeDataMeterSetSendSetingButton = new System.Windows.Forms.Button();
            this.m_MinitypeDataMeterSetSendMachineryTimeButton = new System.Windows.Forms.Button();
            this.m_MinitypeDataMeterSetDeltedDataButton = new System.Windows.Forms.Button();
            this.m_MinitypeDataMeterSetCopySetingButton = new System.Windows.Forms.Button();
            this.m_MinitypeDataMeterSetAffixSetingButton = new System.Windows.Forms.Button();
            this.m_MinitypeDataMeterSetSaveSetingButton = new System.Windows.Forms.Button();
            this.m_MinitypeDataMeterSetOpenSetingButton = new System.Windows.Forms.Button();
            this.m_MinitypeDataMeterSetReturnButton = new System.Windows.Forms.Button();
            this.m_MDMSetSaveFileDialog = new System.Windows.Forms.SaveFileDialog();
            this.m_MDMSetOpenFileDialog = new System.Windows.Forms.OpenFileDialog();
            this.m_MinitypeDataMeterSetEquipmentGroupBox.SuspendLayout();
            this.m_MinitypeDataMeterSetRegisterGroupBox.SuspendLayout();
            this.SuspendLayout();
            // 
            // m_MinitypeDataMeterSetEquipmentGroupBox
            // 
            this.m_MinitypeDataMeterSetEquipmentGroupBox.Controls.Add(this.m_MinitypeDataMeterSetEngineGenusRemarkLabel);
            this.m_MinitypeDataMeterSetEquipmentGroupBox.Controls.Add(this.m_MinitypeDataMeterSetEngineGenusRemarkEdit);
            this.m_MinitypeDataMeterSetEquipmentGroupBox.Controls.Add(this.m_MinitypeDataMeterSetSaveElectricPowerSetLabel);
            this.m_MinitypeDataMeterSetEquipmentGroupBox.Controls.Add(this.m_MinitypeDataMeterSetSaveElectricPowerSetComboBox);
            this.m_MinitypeDataMeterSetEquipmentGroupBox.Controls.Add(this.m_MinitypeDataMeterSetCHOneRemarkLabel);
            this.m_MinitypeDataMeterSetEquipmentGroupBox.Controls.Add(this.m_MinitypeDataMeterSetCHOneRemarkEidt);
            this.m_MinitypeDataMeterSetEquipmentGroupBox.Controls.Add(this.m_MinitypeDataMeterSetCHTwoRemarkLabel);
            this.m_MinitypeDataMeterSetEquipmentGroupBox.Controls.Add(this.m_MinitypeDataMeterSetCHTwoRemarkEdit);
            this.m_MinitypeDataMeterSetEquipmentGroupBox.Location = new System.Drawing.Point(30, 4);
            this.m_MinitypeDataMeterSetEquipmentGroupBox.Size = new System.Drawing.Size(340, 132);
            this.m_MinitypeDataMeterSetEquipmentGroupBox.Text = controlManager.GetString("Res_grp1");
            // 
            // m_MinitypeDataMeterSetEngineGenusRemarkEdit (module comment)
            // 
            this.m_MinitypeDataMeterSetEngineGenusRemarkLabel.Location = new System.Drawing.Point(8, 22);
            this.m_MinitypeDataMeterSetEngineGenusRemarkLabel.Size = new System.Drawing.Size(102, 16);
            this.m_MinitypeDataMeterSetEngineGenusRemarkLabel.Text = controlManager.GetString("Res_lbl1");
            this.m_MinitypeDataMeterSetEngineGenusRemarkEdit.Location = new System.Drawing.Point(112, 18);
            this.m_MinitypeDataMeterSetEngineGenusRemarkEdit.MaxLength = 20;
            this.m_MinitypeDataMeterSetEngineGenusRemarkEdit.Size = new System.Drawing.Size(218, 19);
            this.m_MinitypeDataMeterSetEngineGenusRemarkEdit.TabIndex = 0;
            this.m_MinitypeDataMeterSetEngineGenusRemarkEdit.TextChanged += new System.EventHandler(this.MinitypeDataMeterSetEngineGenusRemarkEdit_TextChanged);
            // 
            // m_MinitypeDataMeterSetSaveElectricPowerSetComboBox (automatic display off)
            // 
            this.m_MinitypeDataMeterSetSaveElectricPowerSetLabel.Location = new System.Drawing.Point(8, 48);
            this.m_MinitypeDataMeterSetSaveElectricPowerSetLabel.Size = new System.Drawing.Size(102, 16);
            this.m_MinitypeDataMeterSetSaveElectricPowerSetLabel.Text = controlManager.GetString("Res_lblEleAdd1");
            this.m_MinitypeDataMeterSetSaveElectricPowerSetComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.m_MinitypeDataMeterSetSaveElectricPowerSetComboBox.Location = new System.Drawing.Point(112, 44);
            this.m_MinitypeDataMeterSetSaveElectricPowerSetComboBox.Size = new System.Drawing.Size(218, 20);
            this.m_MinitypeDataMeterSetSaveElectricPowerSetComboBox.TabIndex = 1;
            AddItems(this.m_MinitypeDataMeterSetSaveElectricPowerSetComboBox, controlManager, "Res_str", 1, 2);
            this.m_MinitypeDataMeterSetSaveElectricPowerSetComboBox.SelectedIndexChanged += new System.EventHandler(this.MinitypeDataMeterSetSaveElectricPowerSetComboBox_SelectedIndexChanged);
            // 
            // m_MinitypeDataMeterSetCHOneRemarkEidt, m_MinitypeDataMeterSetCHTwoRemarkEdit
            // 
            this.m_MinitypeDataMeterSetCHOneRemarkLabel.Location = new System.Drawing.Point(8, 74);
            this.m_MinitypeDataMeterSetCHOneRemarkLabel.Size = new System.Drawing.Size(102, 16);
            this.m_MinitypeDataMeterSetCHOneRemarkLabel.Text = controlManager.GetString("Res_lblCH1");
            this.m_MinitypeDataMeterSetCHOneRemarkEidt.Location = new System.Drawing.Point(112, 70);
            this.m_MinitypeDataMeterSetCHOneRemarkEidt.MaxLength = 20;
            this.m_MinitypeDataMeterSetCHOneRemarkEidt.Size = new System.Drawing.Size(218, 19);
            this.m_MinitypeDataMeterSetCHOneRemarkEidt.TabIndex = 2;
            this.m_MinitypeDataMeterSetCHOneRemarkEidt.TextChanged += new System.EventHandler(this.MinitypeDataMeterSetCHOneRemarkEidt_TextChanged);
            this.m_MinitypeDataMeterSetCHTwoRemarkLabel.Location = new System.Drawing.Point(8, 100);
            this.m_MinitypeDataMeterSetCHTwoRemarkLabel.Size = new System.Drawing.Size(102, 16);
            this.m_MinitypeDataMeterSetCHTwoRemarkLabel.Text = controlManager.GetString("Res_lblCH2");
            this.m_MinitypeDataMeterSetCHTwoRemarkEdit.Location = new System.Drawing.Point(112, 96);
            this.m_MinitypeDataMeterSetCHTwoRemarkEdit.MaxLength = 20;
            this.m_MinitypeDataMeterSetCHTwoRemarkEdit.Size = new System.Drawing.Size(218, 19);
            this.m_MinitypeDataMeterSetCHTwoRemarkEdit.TabIndex = 3;
            this.m_MinitypeDataMeterSetCHTwoRemarkEdit.TextChanged += new System.EventHandler(this.MinitypeDataMeterSetCHTwoRemarkEdit_TextChanged);
            // 
            // m_MinitypeDataMeterSetRegisterGroupBox
            // 
            this.m_MinitypeDataMeterSetRegisterGroupBox.Controls.Add(this.m_MinitypeDataMeterSetRegisterIntervalLabel);
            this.m_MinitypeDataMeterSetRegisterGroupBox.Controls.Add(this.m_MinitypeDataMeterSetRegisterIntervalComboBox);
            this.m_MinitypeDataMeterSetRegisterGroupBox.Controls.Add(this.m_MinitypeDataMeterSetRegisterStartMethodLabel);
            this.m_MinitypeDataMeterSetRegisterGroupBox.Controls.Add(this.m_MinitypeDataMeterSetRegisterStartMethodComboBox);
            this.m_MinitypeDataMeterSetRegisterGroupBox.Controls.Add(this.m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker);
            this.m_MinitypeDataMeterSetRegisterGroupBox.Controls.Add(this.m_MinitypeDataMeterSetRegisterStopMethodLabel);
            this.m_MinitypeDataMeterSetRegisterGroupBox.Controls.Add(this.m_MinitypeDataMeterSetRegisterStopMethodComboBox);
            this.m_MinitypeDataMeterSetRegisterGroupBox.Controls.Add(this.m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker);
            this.m_MinitypeDataMeterSetRegisterGroupBox.Controls.Add(this.m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox);
            this.m_MinitypeDataMeterSetRegisterGroupBox.Controls.Add(this.label9);
            this.m_MinitypeDataMeterSetRegisterGroupBox.Controls.Add(this.m_MinitypeDataMeterSetRegisterModeComboBox);
            this.m_MinitypeDataMeterSetRegisterGroupBox.Controls.Add(this.saveLabel);
            this.m_MinitypeDataMeterSetRegisterGroupBox.Controls.Add(this.m_MinitypeDataMeterSetSaveHourComboBox);
            this.m_MinitypeDataMeterSetRegisterGroupBox.Controls.Add(this.m_MinitypeDataMeterSetStartTimeLabel);
            this.m_MinitypeDataMeterSetRegisterGroupBox.Controls.Add(this.m_MinitypeDataMeterToLabel);
            this.m_MinitypeDataMeterSetRegisterGroupBox.Controls.Add(this.m_MinitypeDataMeterSetStopTimeLabel);
            this.m_MinitypeDataMeterSetRegisterGroupBox.Location = new System.Drawing.Point(30, 140);
            this.m_MinitypeDataMeterSetRegisterGroupBox.Size = new System.Drawing.Size(340, 270);
            this.m_MinitypeDataMeterSetRegisterGroupBox.Text = controlManager.GetString("Res_grpRecord");
            // 
            // m_MinitypeDataMeterSetRegisterIntervalComboBox (filled in SetRegisterIntervalIsShowOneDay)
            // 
            this.m_MinitypeDataMeterSetRegisterIntervalLabel.Location = new System.Drawing.Point(8, 22);
            this.m_MinitypeDataMeterSetRegisterIntervalLabel.Size = new System.Drawing.Size(102, 16);
            this.m_MinitypeDataMeterSetRegisterIntervalLabel.Text = controlManager.GetString("Res_lbl2");
            this.m_MinitypeDataMeterSetRegisterIntervalComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.m_MinitypeDataMeterSetRegisterIntervalComboBox.Location = new System.Drawing.Point(112, 18);
            this.m_MinitypeDataMeterSetRegisterIntervalComboBox.Size = new System.Drawing.Size(218, 20);
            this.m_MinitypeDataMeterSetRegisterIntervalComboBox.TabIndex = 4;
            this.m_MinitypeDataMeterSetRegisterIntervalComboBox.SelectedIndexChanged += new System.EventHandler(this.MinitypeDataMeterSetRegisterIntervalComboBox_SelectedIndexChanged);
            // 
            // m_MinitypeDataMeterSetRegisterStartMethodComboBox, m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker
            // 
            this.m_MinitypeDataMeterSetRegisterStartMethodLabel.Location = new System.Drawing.Point(8, 48);
            this.m_MinitypeDataMeterSetRegisterStartMethodLabel.Size = new System.Drawing.Size(102, 16);
            this.m_MinitypeDataMeterSetRegisterStartMethodLabel.Text = controlManager.GetString("Res_lblStart");
            this.m_MinitypeDataMeterSetRegisterStartMethodComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.m_MinitypeDataMeterSetRegisterStartMethodComboBox.Location = new System.Drawing.Point(112, 44);
            this.m_MinitypeDataMeterSetRegisterStartMethodComboBox.Size = new System.Drawing.Size(218, 20);
            this.m_MinitypeDataMeterSetRegisterStartMethodComboBox.TabIndex = 5;
            AddItems(this.m_MinitypeDataMeterSetRegisterStartMethodComboBox, controlManager, "Res_recordStart", 1, 3);
            this.m_MinitypeDataMeterSetRegisterStartMethodComboBox.SelectedIndexChanged += new System.EventHandler(this.MinitypeDataMeterSetRegisterStartMethodComboBox_SelectedIndexChanged);
            this.m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.CustomFormat = "yyyy/MM/dd HH:mm";
            this.m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom;
            this.m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Location = new System.Drawing.Point(112, 70);
            this.m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.Size = new System.Drawing.Size(218, 19);
            this.m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.TabIndex = 6;
            this.m_MinitypeDataMeterSetRegisterStartTimeDateTimePicker.ValueChanged += new System.EventHandler(this.MinitypeDataMeterSetRegisterStartTimeDateTimePicker_ValueChanged);
            // 
            // m_MinitypeDataMeterSetRegisterStopMethodComboBox, m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker
            // 
            this.m_MinitypeDataMeterSetRegisterStopMethodLabel.Location = new System.Drawing.Point(8, 100);
            this.m_MinitypeDataMeterSetRegisterStopMethodLabel.Size = new System.Drawing.Size(102, 16);
            this.m_MinitypeDataMeterSetRegisterStopMethodLabel.Text = controlManager.GetString("Res_lblStop");
            this.m_MinitypeDataMeterSetRegisterStopMethodComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.m_MinitypeDataMeterSetRegisterStopMethodComboBox.Location = new System.Drawing.Point(112, 96);
            this.m_MinitypeDataMeterSetRegisterStopMethodComboBox.Size = new System.Drawing.Size(218, 20);
            this.m_MinitypeDataMeterSetRegisterStopMethodComboBox.TabIndex = 7;
            AddItems(this.m_MinitypeDataMeterSetRegisterStopMethodComboBox, controlManager, "Res_recordStop", 1, 4);
            this.m_MinitypeDataMeterSetRegisterStopMethodComboBox.SelectedIndexChanged += new System.EventHandler(this.MinitypeDataMeterSetRegisterStopMethodComboBox_SelectedIndexChanged);
            this.m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.CustomFormat = "yyyy/MM/dd HH:mm";
            this.m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom;
            this.m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Location = new System.Drawing.Point(112, 122);
            this.m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.Size = new System.Drawing.Size(218, 19);
            this.m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.TabIndex = 8;
            this.m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.ValueChanged += new System.EventHandler(this.MinitypeDataMeterSetRegisterStopTimeDateTimePicker_ValueChanged);
            this.m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.CloseUp += new System.EventHandler(this.MinitypeDataMeterSetRegisterStopTimeDateTimePicker_CloseUp);
            this.m_MinitypeDataMeterSetRegisterStopTimeDateTimePicker.DropDown += new System.EventHandler(this.MinitypeDataMeterSetRegisterStopTimeDateTimePicker_DropDown);
            // 
            // m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox
            // 
            this.m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Location = new System.Drawing.Point(112, 146);
            this.m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Size = new System.Drawing.Size(218, 20);
            this.m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.TabIndex = 9;
            this.m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.Text = controlManager.GetString("Res_chkTimasave");
            this.m_MinitypeDataMeterSetSavePrecontractTimeDataCheckBox.CheckedChanged += new System.EventHandler(this.MinitypeDataMeterSetSavePrecontractTimeDataCheckBox_CheckedChanged);
            // 
            // m_MinitypeDataMeterSetRegisterModeComboBox; m_MinitypeDataMeterSetSaveHourComboBox in its place for LR5061
            // 
            this.label9.Location = new System.Drawing.Point(8, 176);
            this.label9.Size = new System.Drawing.Size(102, 16);
            this.label9.Text = controlManager.GetString("Res_lbl3");
            this.m_MinitypeDataMeterSetRegisterModeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.m_MinitypeDataMeterSetRegisterModeComboBox.Location = new System.Drawing.Point(112, 172);
            this.m_MinitypeDataMeterSetRegisterModeComboBox.Size = new System.Drawing.Size(218, 20);
            this.m_MinitypeDataMeterSetRegisterModeComboBox.TabIndex = 10;
            AddItems(this.m_MinitypeDataMeterSetRegisterModeComboBox, controlManager, "Res_recordMode", 1, 2);
            this.m_MinitypeDataMeterSetRegisterModeComboBox.SelectedIndexChanged += new System.EventHandler(this.MinitypeDataMeterSetRegisterModeComboBox_SelectedIndexChanged);
            this.saveLabel.Location = new System.Drawing.Point(8, 176);
            this.saveLabel.Size = new System.Drawing.Size(102, 16);
            this.saveLabel.Text = controlManager.GetString("Res_lbl4");
            this.saveLabel.Visible = false;
            this.m_MinitypeDataMeterSetSaveHourComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.m_MinitypeDataMeterSetSaveHourComboBox.Location = new System.Drawing.Point(112, 172);
            this.m_MinitypeDataMeterSetSaveHourComboBox.Size = new System.Drawing.Size(218, 20);
            this.m_MinitypeDataMeterSetSaveHourComboBox.TabIndex = 11;
            this.m_MinitypeDataMeterSetSaveHourComboBox.Visible = false;
            AddItems(this.m_MinitypeDataMeterSetSaveHourComboBox, controlManager, "Res_saveHour", 0, 23);
            this.m_MinitypeDataMeterSetSaveHourComboBox.SelectedIndexChanged += new System.EventHandler(this.m_MinitypeDataMeterSetRegisterSaveHourComboBox_SelectedIndexChanged);
            // 
            // m_MinitypeDataMeterSetStartTimeLabel, m_MinitypeDataMeterToLabel, m_MinitypeDataMeterSetStopTimeLabel (the recording time)
            // 
            this.m_MinitypeDataMeterSetStartTimeLabel.Location = new System.Drawing.Point(8, 204);
            this.m_MinitypeDataMeterSetStartTimeLabel.Size = new System.Drawing.Size(160, 32);
            this.m_MinitypeDataMeterToLabel.Location = new System.Drawing.Point(170, 204);
            this.m_MinitypeDataMeterToLabel.Size = new System.Drawing.Size(20, 16);
            this.m_MinitypeDataMeterToLabel.Text = "~";
            this.m_MinitypeDataMeterSetStopTimeLabel.Location = new System.Drawing.Point(192, 204);
            this.m_MinitypeDataMeterSetStopTimeLabel.Size = new System.Drawing.Size(160, 32);
            // 
            // channel panels: CH1 above, CH2 below
            // 
            foreach (Control control in new Control[] { this.m_MeterageMethodCHOneOne, this.m_MeterageMethodCHOneTwo, this.m_MeterageMethodCHOneThree, this.m_MeterageMethodCHOneFour, this.m_MeterageMethodCHOneFive })
            {
                control.Location = new System.Drawing.Point(380, 4);
                control.Visible = false;
            }
            foreach (Control control in new Control[] { this.m_MeterageMethodCHTwoOne, this.m_MeterageMethodCHTwoTwo, this.m_MeterageMethodCHTwoThree })
            {
                control.Location = new System.Drawing.Point(380, 110);
                control.Visible = false;
            }
            // 
            // buttons
            // 
            int iButton = 0;
            foreach (Button button in new Button[] { this.m_MinitypeDataMeterSetSetingRead, this.m_MinitypeDataMeterSetSendSetingButton, this.m_MinitypeDataMeterSetSendMachineryTimeButton, this.m_MinitypeDataMeterSetDeltedDataButton,
                this.m_MinitypeDataMeterSetCopySetingButton, this.m_MinitypeDataMeterSetAffixSetingButton, this.m_MinitypeDataMeterSetSaveSetingButton, this.m_MinitypeDataMeterSetOpenSetingButton })
            {
                button.Location = new System.Drawing.Point(380 + (iButton % 2) * 164, 220 + (iButton / 2) * 40);
                button.Size = new System.Drawing.Size(156, 34);
                button.TabIndex = 12 + iButton;
                iButton++;
                button.Text = controlManager.GetString("Res_btn" + iButton.ToString());
            }
            this.m_MinitypeDataMeterSetSetingRead.Click += new System.EventHandler(this.MinitypeDataMeterSetSetingRead_Click);
            this.m_MinitypeDataMeterSetSendSetingButton.Click += new System.EventHandler(this.MinitypeDataMeterSetSendSetingButton_Click);
            this.m_MinitypeDataMeterSetSendMachineryTimeButton.Click += new System.EventHandler(this.MinitypeDataMeterSetSendMachineryTimeButton_Click);
            this.m_MinitypeDataMeterSetDeltedDataButton.Click += new System.EventHandler(this.MinitypeDataMeterSetDeltedDataButton_Click);
            this.m_MinitypeDataMeterSetCopySetingButton.Click += new System.EventHandler(this.MinitypeDataMeterSetCopySetingButton_Click);
            this.m_MinitypeDataMeterSetAffixSetingButton.Enabled = false;
            this.m_MinitypeDataMeterSetAffixSetingButton.Click += new System.EventHandler(this.MinitypeDataMeterSetAffixSetingButton_Click);
            this.m_MinitypeDataMeterSetSaveSetingButton.Click += new System.EventHandler(this.MinitypeDataMeterSetSaveSetingButton_Click);
            this.m_MinitypeDataMeterSetOpenSetingButton.Click += new System.EventHandler(this.MinitypeDataMeterSetOpenSetingButton_Click);
            this.m_MinitypeDataMeterSetReturnButton.Location = new System.Drawing.Point(622, 430);
            this.m_MinitypeDataMeterSetReturnButton.Size = new System.Drawing.Size(85, 36);
            this.m_MinitypeDataMeterSetReturnButton.TabIndex = 20;
            this.m_MinitypeDataMeterSetReturnButton.Text = controlManager.GetString("Res_btnRtn");
            this.m_MinitypeDataMeterSetReturnButton.Click += new System.EventHandler(this.MinitypeDataMeterSetReturnButton_Click);
            // 
            // IMinitypeDataMeterSet
            // 
            this.Controls.Add(this.m_MinitypeDataMeterSetEquipmentGroupBox);
            this.Controls.Add(this.m_MinitypeDataMeterSetRegisterGroupBox);
            this.Controls.AddRange(new Control[] { this.m_MeterageMethodCHOneOne, this.m_MeterageMethodCHOneTwo, this.m_MeterageMethodCHOneThree, this.m_MeterageMethodCHOneFour, this.m_MeterageMethodCHOneFive,
                this.m_MeterageMethodCHTwoOne, this.m_MeterageMethodCHTwoTwo, this.m_MeterageMethodCHTwoThree });
            this.Controls.AddRange(new Control[] { this.m_MinitypeDataMeterSetSetingRead, this.m_MinitypeDataMeterSetSendSetingButton, this.m_MinitypeDataMeterSetSendMachineryTimeButton, this.m_MinitypeDataMeterSetDeltedDataButton,
                this.m_MinitypeDataMeterSetCopySetingButton, this.m_MinitypeDataMeterSetAffixSetingButton, this.m_MinitypeDataMeterSetSaveSetingButton, this.m_MinitypeDataMeterSetOpenSetingButton, this.m_MinitypeDataMeterSetReturnButton });
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = "IMinitypeDataMeterSet";
            this.Size = new System.Drawing.Size(712, 474);
            this.m_MinitypeDataMeterSetEquipmentGroupBox.ResumeLayout(false);
            this.m_MinitypeDataMeterSetRegisterGroupBox.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
