/*
 * Builds the channel panels of the data collector set editor. A base user control holds a group
 * box that fills the panel and contains the alarm and scaling labels, and each model's subclass
 * adds its own drop-down lists in its constructor. The base constructor runs InitializeComponent
 * first, so the group box already exists when a subclass calls AddComboBox. AddComboBox stacks
 * each new list below the last one through a shared running offset, so the order of calls is the
 * order on screen.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using LR5092;

namespace Daltedor
{
    /// <summary>
    /// The plain form of a channel panel of a data collector set (IDataCollectorSetEdit,
    /// ISDCardSetEdit): the alarm and scaling of the channel as text, and the choices the model
    /// has (measuring range, channel in use, warm-up time, filter).
    /// </summary>
    public class IDataCollectorSetCH : UserControl
    {
        public Label LblAlarm;
        public Label LblScaling;
        private GroupBox m_CHGroupBox;
        /// <summary>
        /// The top of the next list that AddComboBox places; it starts under the scaling label (top
        /// 40, height 20) and grows by 26 for each list.
        /// </summary>
        private int m_iNextTop = 64;

        protected IDataCollectorSetCH()
        {
            InitializeComponent();
        }

        /// <summary>
        /// A further choice under the alarm and scaling lines.
        /// </summary>
        protected ComboBox AddComboBox(string strName, object dataSource, string strDisplayMember, string strValueMember)
        {
            ComboBox comboBox = new ComboBox();
            comboBox.Name = strName;
            comboBox.DropDownStyle = ComboBoxStyle.DropDownList;
            // For IDataCollectorSet51 the three lists land at tops 64, 90 and 116; the last one
            // ends at 136, inside the panel's height of 140.
            comboBox.Location = new Point(8, m_iNextTop);
            comboBox.Size = new Size(200, 20);
            m_CHGroupBox.Controls.Add(comboBox);
            // The display and value members are set before DataSource, so the list binds with them
            // at once.
            comboBox.DisplayMember = strDisplayMember;
            comboBox.ValueMember = strValueMember;
            comboBox.DataSource = dataSource;
            m_iNextTop += 26;
            return comboBox;
        }

        private void InitializeComponent()
        {
            this.m_CHGroupBox = new System.Windows.Forms.GroupBox();
            this.LblAlarm = new System.Windows.Forms.Label();
            this.LblScaling = new System.Windows.Forms.Label();
            this.m_CHGroupBox.SuspendLayout();
            this.SuspendLayout();
            // 
            // m_CHGroupBox
            // 
            this.m_CHGroupBox.Controls.Add(this.LblAlarm);
            this.m_CHGroupBox.Controls.Add(this.LblScaling);
            this.m_CHGroupBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.m_CHGroupBox.Name = "m_CHGroupBox";
            this.m_CHGroupBox.TabIndex = 0;
            this.m_CHGroupBox.TabStop = false;
            // 
            // LblAlarm
            // 
            this.LblAlarm.Location = new System.Drawing.Point(8, 16);
            this.LblAlarm.Name = "LblAlarm";
            this.LblAlarm.Size = new System.Drawing.Size(300, 20);
            this.LblAlarm.TabIndex = 0;
            // 
            // LblScaling
            // 
            this.LblScaling.Location = new System.Drawing.Point(8, 40);
            this.LblScaling.Name = "LblScaling";
            this.LblScaling.Size = new System.Drawing.Size(300, 20);
            this.LblScaling.TabIndex = 1;
            // 
            // IDataCollectorSetCH
            // 
            this.Controls.Add(this.m_CHGroupBox);
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = GetType().Name;
            this.Size = new System.Drawing.Size(320, 140);
            this.m_CHGroupBox.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }

    /// <summary>A channel of LR5001, LR5011 and LR5031.</summary>
    public class IDataCollectorSetX1 : IDataCollectorSetCH
    {
    }

    /// <summary>A channel of LR5021.</summary>
    public class IDataCollectorSet21 : IDataCollectorSetCH
    {
        public ComboBox CboMeasuringRange;
        public ComboBox CboCHIsUse;

        public IDataCollectorSet21()
        {
            // The list shows each item's StrRange, and SelectedValue gives its Range.
            CboMeasuringRange = AddComboBox("CboMeasuringRange", LR5092CollectorSet.GetMeasuringRange21(), "StrRange", "Range");
            CboCHIsUse = AddComboBox("CboCHIsUse", LR5092CollectorSet.GetCHIsUse(), "StrIsUse", "IsUse");
        }
    }

    /// <summary>The channel of LR5041, LR5042 and LR5043.</summary>
    public class IDataCollectorSet4X : IDataCollectorSetCH
    {
        public ComboBox CboWarmupTime;

        public IDataCollectorSet4X()
        {
            CboWarmupTime = AddComboBox("CboWarmupTime", LR5092CollectorSet.GetWarmupTime(), "StrTime", "Time");
        }
    }

    /// <summary>A channel of LR5051.</summary>
    public class IDataCollectorSet51 : IDataCollectorSetCH
    {
        public ComboBox CboMeasuringRange;
        public ComboBox CboCHIsUse;
        public ComboBox CboFilter;

        public IDataCollectorSet51()
        {
            CboMeasuringRange = AddComboBox("CboMeasuringRange", LR5092CollectorSet.GetMeasuringRange51(), "StrRange", "Range");
            CboCHIsUse = AddComboBox("CboCHIsUse", LR5092CollectorSet.GetCHIsUse(), "StrIsUse", "IsUse");
            // Added last, the filter list sits lowest in the panel.
            CboFilter = AddComboBox("CboFilter", LR5092CollectorSet.GetFilter51(), "StrFilter", "Filter");
        }
    }

    /// <summary>The channel of LR5061.</summary>
    public class IDataCollectorSet61 : IDataCollectorSetCH
    {
        public ComboBox CboFilter;

        public IDataCollectorSet61()
        {
            CboFilter = AddComboBox("CboFilter", LR5092CollectorSet.GetFilter61(), "StrFilter", "Filter");
        }
    }
}
