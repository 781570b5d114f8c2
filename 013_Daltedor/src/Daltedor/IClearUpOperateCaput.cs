/*
 * Sits above the clear-up job screens and offers a choice of job. Choosing a job shows the one
 * sibling control whose type sits at the same index in JobWindowTypes and hides the others. The
 * button calls the MainWindow operation that matches the chosen index. Each time this control
 * becomes visible again, the choice is reset to none and every job screen is hidden. The drop-down
 * items, JobWindowTypes and the switch cases all use one index order, from 0 (cut) to 4 (delete).
 */
using System;
using System.Drawing;
using System.Resources;
using System.Windows.Forms;
using Brilavel.LR5000Utility;

namespace Daltedor
{
    /// <summary>
    /// Data clear-up: the choice of the job (cut, move, synthesize, copy, delete) over the screen
    /// of that job, and the button that carries it out (MainWindow.OperationClearUp*Windows).
    /// </summary>
    public class IClearUpOperateCaput : UserControl
    {
        private GroupBox groupBox2;
        private Label label1;
        private ComboBox m_ClearUpOperateCaputJobTypeComboBox;
        private Button m_ClearUpOperateCaputJobTypeButton;

        /// <summary>
        /// The screens of the jobs in the order of the choice.
        /// </summary>
        private static readonly Type[] JobWindowTypes = { typeof(IClearUpCut), typeof(IClearUpMove), typeof(IClearUpSynthesize), typeof(IClearUpCopy), typeof(IClearUpDelete) };

        public IClearUpOperateCaput()
        {
            InitializeComponent();
            ResourceManager rm = ResClass.GetResourceManager("JalvoZa.Res_ClearUp.Res_ClearUpOperateCaput");
            groupBox2.Text = rm.GetString("Res_grpGroupBox2");
            label1.Text = rm.GetString("Res_lbl1");
            m_ClearUpOperateCaputJobTypeButton.Text = rm.GetString("Res_btnOperateCaputJobType");
            // The item order must match JobWindowTypes and the switch cases; adding a job means
            // changing all three together.
            m_ClearUpOperateCaputJobTypeComboBox.Items.AddRange(new object[] { rm.GetString("Res_strCut"), rm.GetString("Res_strMove"), rm.GetString("Res_strSynthesize"), rm.GetString("Res_strCopy"), rm.GetString("Res_strDele") });
        }

        /// <summary>
        /// Each time the screen is shown again, no job is chosen.
        /// </summary>
        protected override void OnVisibleChanged(EventArgs e)
        {
            base.OnVisibleChanged(e);
            if (this.Visible)
            {
                // SelectionChangeCommitted is raised only by user changes, not by code, so the
                // screens are hidden by calling ShowJobWindow directly.
                m_ClearUpOperateCaputJobTypeComboBox.SelectedIndex = -1;
                ShowJobWindow(-1);
            }
        }

        /// <summary>
        /// Shows the screen of the job iJob (-1: none) under the choice.
        /// </summary>
        private void ShowJobWindow(int iJob)
        {
            // Without a parent there are no sibling screens to show or hide.
            if (this.Parent == null)
            {
                return;
            }
            foreach (Control control in this.Parent.Controls)
            {
                // Matches the exact runtime type. For example, an IClearUpCopy control gets index
                // 3: it is shown when iJob is 3 and hidden for any other value, -1 included.
                int iIndex = Array.IndexOf(JobWindowTypes, control.GetType());
                if (iIndex >= 0)
                {
                    control.Visible = (iIndex == iJob);
                }
            }
        }

        private void ClearUpOperateCaputJobTypeComboBox_SelectionChangeCommitted(object sender, EventArgs e)
        {
            ShowJobWindow(m_ClearUpOperateCaputJobTypeComboBox.SelectedIndex);
        }

        private void ClearUpOperateCaputJobTypeButton_Click(object sender, EventArgs e)
        {
            MainWindow mainWindow = (MainWindow)this.ParentForm;
            // With no job chosen (-1), no case matches and nothing is done.
            switch (m_ClearUpOperateCaputJobTypeComboBox.SelectedIndex)
            {
                case 0:
                    mainWindow.OperationClearUpCutWindows();
                    break;
                case 1:
                    mainWindow.OperationClearUpMoveWindows();
                    break;
                case 2:
                    mainWindow.OperationClearUpSynthesizeWindows();
                    break;
                case 3:
                    mainWindow.OperationClearUpCopyWindows();
                    break;
                case 4:
                    mainWindow.OperationClearUpDeleteWindows();
                    break;
            }
        }

        private void InitializeComponent()
        {
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.label1 = new System.Windows.Forms.Label();
            this.m_ClearUpOperateCaputJobTypeComboBox = new System.Windows.Forms.ComboBox();
            this.m_ClearUpOperateCaputJobTypeButton = new System.Windows.Forms.Button();
            this.groupBox2.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.label1);
            this.groupBox2.Controls.Add(this.m_ClearUpOperateCaputJobTypeComboBox);
            this.groupBox2.Controls.Add(this.m_ClearUpOperateCaputJobTypeButton);
            this.groupBox2.Location = new System.Drawing.Point(0, -2);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(930, 70);
            this.groupBox2.TabIndex = 0;
            this.groupBox2.TabStop = false;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(15, 30);
            this.label1.Name = "label1";
            this.label1.TabIndex = 0;
            // 
            // m_ClearUpOperateCaputJobTypeComboBox
            // 
            this.m_ClearUpOperateCaputJobTypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.m_ClearUpOperateCaputJobTypeComboBox.Location = new System.Drawing.Point(200, 26);
            this.m_ClearUpOperateCaputJobTypeComboBox.Name = "m_ClearUpOperateCaputJobTypeComboBox";
            this.m_ClearUpOperateCaputJobTypeComboBox.Size = new System.Drawing.Size(200, 20);
            this.m_ClearUpOperateCaputJobTypeComboBox.TabIndex = 1;
            this.m_ClearUpOperateCaputJobTypeComboBox.SelectionChangeCommitted += new System.EventHandler(this.ClearUpOperateCaputJobTypeComboBox_SelectionChangeCommitted);
            // 
            // m_ClearUpOperateCaputJobTypeButton
            // 
            this.m_ClearUpOperateCaputJobTypeButton.Location = new System.Drawing.Point(420, 20);
            this.m_ClearUpOperateCaputJobTypeButton.Name = "m_ClearUpOperateCaputJobTypeButton";
            this.m_ClearUpOperateCaputJobTypeButton.Size = new System.Drawing.Size(110, 32);
            this.m_ClearUpOperateCaputJobTypeButton.TabIndex = 2;
            this.m_ClearUpOperateCaputJobTypeButton.UseVisualStyleBackColor = true;
            this.m_ClearUpOperateCaputJobTypeButton.Click += new System.EventHandler(this.ClearUpOperateCaputJobTypeButton_Click);
            // 
            // IClearUpOperateCaput
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.groupBox2);
            this.Name = "IClearUpOperateCaput";
            this.Size = new System.Drawing.Size(932, 70);
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.ResumeLayout(false);
        }
    }
}
