namespace Daltedor
{
    partial class IMinitypeDataMeterSetEquipmentShow
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.m_MinitypeDataMeterSetShowEquipmentDataGridView = new System.Windows.Forms.DataGridView();
            this.label1 = new System.Windows.Forms.Label();
            this.m_MinitypeDataMeterSetShowNoConnectwEquipmentRadioButton = new System.Windows.Forms.CheckBox();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.m_MinitypeDataMeterSetEquipmentShowMachineGenusTaxisRadioButton = new System.Windows.Forms.RadioButton();
            this.m_MinitypeDataMeterSetEquipmentShowTypeNmaeTaxisRadioButton = new System.Windows.Forms.RadioButton();
            this.groupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_MinitypeDataMeterSetShowEquipmentDataGridView)).BeginInit();
            this.groupBox2.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterSetShowEquipmentDataGridView);
            this.groupBox1.Controls.Add(this.label1);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterSetShowNoConnectwEquipmentRadioButton);
            this.groupBox1.Controls.Add(this.groupBox2);
            this.groupBox1.Location = new System.Drawing.Point(0, -2);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(220, 475);
            this.groupBox1.TabIndex = 0;
            this.groupBox1.TabStop = false;
            // 
            // m_MinitypeDataMeterSetShowEquipmentDataGridView
            // 
            this.m_MinitypeDataMeterSetShowEquipmentDataGridView.AllowUserToAddRows = false;
            this.m_MinitypeDataMeterSetShowEquipmentDataGridView.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight;
            this.m_MinitypeDataMeterSetShowEquipmentDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.m_MinitypeDataMeterSetShowEquipmentDataGridView.Location = new System.Drawing.Point(5, 41);
            this.m_MinitypeDataMeterSetShowEquipmentDataGridView.Name = "m_MinitypeDataMeterSetShowEquipmentDataGridView";
            this.m_MinitypeDataMeterSetShowEquipmentDataGridView.RowTemplate.Height = 21;
            this.m_MinitypeDataMeterSetShowEquipmentDataGridView.Size = new System.Drawing.Size(209, 332);
            this.m_MinitypeDataMeterSetShowEquipmentDataGridView.TabIndex = 1;
            this.m_MinitypeDataMeterSetShowEquipmentDataGridView.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.MinitypeDataMeterSetShowEquipmentDataGridView_CellClick);
            this.m_MinitypeDataMeterSetShowEquipmentDataGridView.SelectionChanged += new System.EventHandler(this.m_MinitypeDataMeterSetShowEquipmentDataGridView_SelectionChanged);
            this.m_MinitypeDataMeterSetShowEquipmentDataGridView.KeyUp += new System.Windows.Forms.KeyEventHandler(this.m_MinitypeDataMeterSetShowEquipmentDataGridView_KeyUp);
            // 
            // label1
            // 
            this.label1.Location = new System.Drawing.Point(7, 11);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(206, 26);
            this.label1.TabIndex = 0;
            this.label1.Text = "  ";
            // 
            // m_MinitypeDataMeterSetShowNoConnectwEquipmentRadioButton
            // 
            this.m_MinitypeDataMeterSetShowNoConnectwEquipmentRadioButton.CheckAlign = System.Drawing.ContentAlignment.TopLeft;
            this.m_MinitypeDataMeterSetShowNoConnectwEquipmentRadioButton.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.m_MinitypeDataMeterSetShowNoConnectwEquipmentRadioButton.Location = new System.Drawing.Point(7, 437);
            this.m_MinitypeDataMeterSetShowNoConnectwEquipmentRadioButton.Name = "m_MinitypeDataMeterSetShowNoConnectwEquipmentRadioButton";
            this.m_MinitypeDataMeterSetShowNoConnectwEquipmentRadioButton.Size = new System.Drawing.Size(206, 35);
            this.m_MinitypeDataMeterSetShowNoConnectwEquipmentRadioButton.TabIndex = 3;
            this.m_MinitypeDataMeterSetShowNoConnectwEquipmentRadioButton.TextAlign = System.Drawing.ContentAlignment.TopLeft;
            this.m_MinitypeDataMeterSetShowNoConnectwEquipmentRadioButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterSetShowNoConnectwEquipmentRadioButton.CheckedChanged += new System.EventHandler(this.MinitypeDataMeterSetShoNoConnectwEquipmentRadioButton_CheckedChanged);
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.m_MinitypeDataMeterSetEquipmentShowMachineGenusTaxisRadioButton);
            this.groupBox2.Controls.Add(this.m_MinitypeDataMeterSetEquipmentShowTypeNmaeTaxisRadioButton);
            this.groupBox2.ForeColor = System.Drawing.SystemColors.ControlText;
            this.groupBox2.Location = new System.Drawing.Point(7, 379);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(206, 56);
            this.groupBox2.TabIndex = 2;
            this.groupBox2.TabStop = false;
            // 
            // m_MinitypeDataMeterSetEquipmentShowMachineGenusTaxisRadioButton
            // 
            this.m_MinitypeDataMeterSetEquipmentShowMachineGenusTaxisRadioButton.AutoSize = true;
            this.m_MinitypeDataMeterSetEquipmentShowMachineGenusTaxisRadioButton.Location = new System.Drawing.Point(23, 35);
            this.m_MinitypeDataMeterSetEquipmentShowMachineGenusTaxisRadioButton.Name = "m_MinitypeDataMeterSetEquipmentShowMachineGenusTaxisRadioButton";
            this.m_MinitypeDataMeterSetEquipmentShowMachineGenusTaxisRadioButton.Size = new System.Drawing.Size(14, 13);
            this.m_MinitypeDataMeterSetEquipmentShowMachineGenusTaxisRadioButton.TabIndex = 1;
            this.m_MinitypeDataMeterSetEquipmentShowMachineGenusTaxisRadioButton.TabStop = true;
            this.m_MinitypeDataMeterSetEquipmentShowMachineGenusTaxisRadioButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterSetEquipmentShowMachineGenusTaxisRadioButton.Click += new System.EventHandler(this.MinitypeDataMeterSetEquipmentShowMachineGenusTaxisRadioButton_Click);
            // 
            // m_MinitypeDataMeterSetEquipmentShowTypeNmaeTaxisRadioButton
            // 
            this.m_MinitypeDataMeterSetEquipmentShowTypeNmaeTaxisRadioButton.AutoSize = true;
            this.m_MinitypeDataMeterSetEquipmentShowTypeNmaeTaxisRadioButton.Location = new System.Drawing.Point(23, 16);
            this.m_MinitypeDataMeterSetEquipmentShowTypeNmaeTaxisRadioButton.Name = "m_MinitypeDataMeterSetEquipmentShowTypeNmaeTaxisRadioButton";
            this.m_MinitypeDataMeterSetEquipmentShowTypeNmaeTaxisRadioButton.Size = new System.Drawing.Size(14, 13);
            this.m_MinitypeDataMeterSetEquipmentShowTypeNmaeTaxisRadioButton.TabIndex = 0;
            this.m_MinitypeDataMeterSetEquipmentShowTypeNmaeTaxisRadioButton.TabStop = true;
            this.m_MinitypeDataMeterSetEquipmentShowTypeNmaeTaxisRadioButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterSetEquipmentShowTypeNmaeTaxisRadioButton.Click += new System.EventHandler(this.MinitypeDataMeterSetEquipmentShowTypeNmaeTaxisRadioButton_Click);
            // 
            // IMinitypeDataMeterSetEquipmentShow
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.groupBox1);
            this.Name = "IMinitypeDataMeterSetEquipmentShow";
            this.Size = new System.Drawing.Size(220, 474);
            this.Load += new System.EventHandler(this.MinitypeDataMeterSetEquipmentShow_Load);
            this.groupBox1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.m_MinitypeDataMeterSetShowEquipmentDataGridView)).EndInit();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.ResumeLayout(false);

        }

        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.CheckBox m_MinitypeDataMeterSetShowNoConnectwEquipmentRadioButton;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.RadioButton m_MinitypeDataMeterSetEquipmentShowMachineGenusTaxisRadioButton;
        private System.Windows.Forms.RadioButton m_MinitypeDataMeterSetEquipmentShowTypeNmaeTaxisRadioButton;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.DataGridView m_MinitypeDataMeterSetShowEquipmentDataGridView;
    }
}
