/*
 * Shows one channel's scaling and alarm settings as two lines of text inside a group box captioned
 * "CH" plus the channel number. The base control gets the channel number from its subclass.
 * ShowCurrentInputData reads the shared static settings being edited, so the labels show only what
 * those settings held at the moment of the call and must be refreshed after edits. Each subclass
 * fixes the channel number and exposes two public methods that both call that same refresh. Label
 * text is built from field values joined to strings from two resource managers.
 */
using System;
using System.Drawing;
using System.Resources;
using System.Windows.Forms;
using DataStructFile;

namespace Daltedor
{
    /// <summary>
    /// The plain form of a channel panel of the small data meter settings (the panels besides
    /// IMeterageMethodCHOneThree): the scaling and the alarm of the channel as the settings being
    /// edited (MinitypeDataMeterSetCurrentInputDataStruct) hold them.
    /// </summary>
    public class IMeterageMethodCH : UserControl
    {
        /// <summary>
        /// These controls are created in InitializeComponent, so they stay null until the
        /// constructor has called it.
        /// </summary>
        private GroupBox m_MeterageMethodGroupBox;
        private Label m_MeterageMethodScalingLabel;
        private Label m_MeterageMethodAlarmDeterminantLabel;

        /// <summary>1 or 2.</summary>
        private readonly int m_iCHNumber;

        /// <summary>
        /// Supplies the upper and lower limit captions (Res_lbl3, Res_lbl4) for the alarm line.
        /// </summary>
        private ResourceManager resoMangerss = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_MiniMachine.Res_IMDMSADeterminantSeting");
        /// <summary>
        /// Supplies the unit caption and the Res_Use text that both labels show when a channel has
        /// no user scaling or user alarm.
        /// </summary>
        private ResourceManager resoMangersss = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_SDCardSet.Res_ISDCardSetEdit");

        /// <summary>
        /// Protected, so only the subclasses create panels, each passing its own channel number.
        /// </summary>
        protected IMeterageMethodCH(int iCHNumber)
        {
            m_iCHNumber = iCHNumber;
            // Must run before the caption line below, which would otherwise hit a null group box.
            InitializeComponent();
            m_MeterageMethodGroupBox.Text = "CH" + iCHNumber.ToString();
        }

        /// <summary>
        /// Shows the channel's scaling and alarm of the settings being edited.
        /// </summary>
        protected void ShowCurrentInputData()
        {
            bool bIsUsrScaling, bIsUserAlarm;
            string strScalingA, strScalingB, strAssistantUnit, strLetterColumns, strUpperLimitValue, strLowerLimitValue;
            // Any value other than 1 reads the CH2 fields, so a panel built with 0 or 3 would show
            // CH2 data.
            if (m_iCHNumber == 1)
            {
                bIsUsrScaling = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUsrScaling;
                strScalingA = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingA;
                strScalingB = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneScalingB;
                strAssistantUnit = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneAssistantUnit;
                strLetterColumns = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLetterColumns;
                bIsUserAlarm = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHOneIsUserAlarm;
                strUpperLimitValue = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneUpperLimitValue;
                strLowerLimitValue = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHOneLowerLimitValue;
            }
            else
            {
                bIsUsrScaling = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUsrScaling;
                strScalingA = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingA;
                strScalingB = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoScalingB;
                strAssistantUnit = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoAssistantUnit;
                strLetterColumns = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLetterColumns;
                bIsUserAlarm = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_bInputEquipmentSetCHTwoIsUserAlarm;
                strUpperLimitValue = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoUpperLimitValue;
                strLowerLimitValue = DataStruct.MinitypeDataMeterSetCurrentInputDataStruct.m_strInputEquipmentSetCHTwoLowerLimitValue;
            }
            // The parts are joined with no separator after the unit caption. For example, A "2"
            // and B "-1" give "A=2 B=-1", then the caption, the assistant unit and the letter
            // columns run together.
            if (bIsUsrScaling)
            {
                m_MeterageMethodScalingLabel.Text = "A=" + strScalingA + " B=" + strScalingB + resoMangersss.GetString("Res_Unit") + strAssistantUnit + strLetterColumns;
            }
            else
            {
                m_MeterageMethodScalingLabel.Text = resoMangersss.GetString("Res_Use");
            }
            // The upper value is followed by one space before the lower caption, giving upper
            // caption, upper value, space, lower caption, lower value.
            if (bIsUserAlarm)
            {
                m_MeterageMethodAlarmDeterminantLabel.Text = resoMangerss.GetString("Res_lbl3") + strUpperLimitValue + " " + resoMangerss.GetString("Res_lbl4") + strLowerLimitValue;
            }
            else
            {
                m_MeterageMethodAlarmDeterminantLabel.Text = resoMangersss.GetString("Res_Use");
            }
        }

        /// <summary>
        /// The group box fills the 315 by 72 control, and the two labels sit at y 20 and 44. Name
        /// comes from GetType, so each subclass gets its own control name.
        /// </summary>
        private void InitializeComponent()
        {
            this.m_MeterageMethodGroupBox = new System.Windows.Forms.GroupBox();
            this.m_MeterageMethodScalingLabel = new System.Windows.Forms.Label();
            this.m_MeterageMethodAlarmDeterminantLabel = new System.Windows.Forms.Label();
            this.m_MeterageMethodGroupBox.SuspendLayout();
            this.SuspendLayout();
            // 
            // m_MeterageMethodGroupBox
            // 
            this.m_MeterageMethodGroupBox.Controls.Add(this.m_MeterageMethodScalingLabel);
            this.m_MeterageMethodGroupBox.Controls.Add(this.m_MeterageMethodAlarmDeterminantLabel);
            this.m_MeterageMethodGroupBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.m_MeterageMethodGroupBox.Name = "m_MeterageMethodGroupBox";
            this.m_MeterageMethodGroupBox.TabIndex = 0;
            this.m_MeterageMethodGroupBox.TabStop = false;
            // 
            // m_MeterageMethodScalingLabel
            // 
            this.m_MeterageMethodScalingLabel.Location = new System.Drawing.Point(8, 20);
            this.m_MeterageMethodScalingLabel.Name = "m_MeterageMethodScalingLabel";
            this.m_MeterageMethodScalingLabel.Size = new System.Drawing.Size(300, 20);
            this.m_MeterageMethodScalingLabel.TabIndex = 0;
            // 
            // m_MeterageMethodAlarmDeterminantLabel
            // 
            this.m_MeterageMethodAlarmDeterminantLabel.Location = new System.Drawing.Point(8, 44);
            this.m_MeterageMethodAlarmDeterminantLabel.Name = "m_MeterageMethodAlarmDeterminantLabel";
            this.m_MeterageMethodAlarmDeterminantLabel.Size = new System.Drawing.Size(300, 20);
            this.m_MeterageMethodAlarmDeterminantLabel.TabIndex = 1;
            // 
            // IMeterageMethodCH
            // 
            this.Controls.Add(this.m_MeterageMethodGroupBox);
            this.Name = GetType().Name;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Size = new System.Drawing.Size(315, 72);
            this.m_MeterageMethodGroupBox.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }

    /// <summary>CH1 of LR5001, LR5011 and LR5031.</summary>
    public class IMeterageMethodCHOneOne : IMeterageMethodCH
    {
        /// <summary>
        /// Both public methods only call ShowCurrentInputData, so each one shows the settings being
        /// edited, not a separate copy buffer.
        /// </summary>
        public IMeterageMethodCHOneOne() : base(1) { }
        public void CHOneOneShowCurrentSelectEquipmentSetData() { ShowCurrentInputData(); }
        public void CHOneOneShowAffixEquipmentSetData() { ShowCurrentInputData(); }
    }

    /// <summary>CH1 of LR5041, LR5042 and LR5043.</summary>
    public class IMeterageMethodCHOneTwo : IMeterageMethodCH
    {
        /// <summary>
        /// Same as the other CH1 panels, which differ only in the device models listed in their
        /// summaries.
        /// </summary>
        public IMeterageMethodCHOneTwo() : base(1) { }
        public void CHOneTwoShowCurrentSelectEquipmentSetData() { ShowCurrentInputData(); }
        public void CHOneTwoShowAffixEquipmentSetData() { ShowCurrentInputData(); }
    }

    /// <summary>CH1 of LR5021.</summary>
    public class IMeterageMethodCHOneFour : IMeterageMethodCH
    {
        public IMeterageMethodCHOneFour() : base(1) { }
        public void CHOneFourShowCurrentSelectEquipmentSetData() { ShowCurrentInputData(); }
        public void CHOneFourShowAffixEquipmentSetData() { ShowCurrentInputData(); }
    }

    /// <summary>CH1 of LR5051.</summary>
    public class IMeterageMethodCHOneFive : IMeterageMethodCH
    {
        public IMeterageMethodCHOneFive() : base(1) { }
        public void CHOneFiveShowCurrentSelectEquipmentSetData() { ShowCurrentInputData(); }
        public void CHOneFiveShowAffixEquipmentSetData() { ShowCurrentInputData(); }
    }

    /// <summary>CH2 of LR5001.</summary>
    public class IMeterageMethodCHTwoOne : IMeterageMethodCH
    {
        /// <summary>
        /// Passing 2 makes ShowCurrentInputData read the CHTwo fields of the settings being edited.
        /// </summary>
        public IMeterageMethodCHTwoOne() : base(2) { }
        public void CHTwoOneShowCurrentSelectEquipmentSetData() { ShowCurrentInputData(); }
        public void CHTwoOneShowAffixEquipmentSetData() { ShowCurrentInputData(); }
    }

    /// <summary>CH2 of LR5021.</summary>
    public class IMeterageMethodCHTwoTwo : IMeterageMethodCH
    {
        public IMeterageMethodCHTwoTwo() : base(2) { }
        public void CHTwoTwoShowCurrentSelectEquipmentSetData() { ShowCurrentInputData(); }
        public void CHTwoTwoShowAffixEquipmentSetData() { ShowCurrentInputData(); }
    }

    /// <summary>CH2 of LR5051.</summary>
    public class IMeterageMethodCHTwoThree : IMeterageMethodCH
    {
        /// <summary>
        /// Like the other CH2 panels, both methods here refresh from the same current settings.
        /// </summary>
        public IMeterageMethodCHTwoThree() : base(2) { }
        public void CHTwoThreeShowCurrentSelectEquipmentSetData() { ShowCurrentInputData(); }
        public void CHTwoThreeShowAffixEquipmentSetData() { ShowCurrentInputData(); }
    }
}
