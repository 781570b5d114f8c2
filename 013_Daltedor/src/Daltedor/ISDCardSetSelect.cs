/*
 * Lets the user pick the drive or folder that holds the SD card settings, then loads those
 * settings and moves on. The constructor sets the texts from the resources and fills the drive
 * list, and the update button refills it. Each entry has the "X:()" form. On Next, the brackets
 * are stripped to check that the folder exists, and only then are the shared static lists of
 * LR5092SDCardSet cleared. A new LR5092SDCardSet reads the card, and the main window shows the
 * next screen.
 */
using System;
using System.Drawing;
using System.IO;
using System.Resources;
using System.Windows.Forms;
using Brilavel.LR5000Utility;
using LR5092;

namespace Daltedor
{
    /// <summary>
    /// SD card settings, first step: the choice of the card. The list holds the ready removable
    /// drives in the "E:()" form that the card settings use; a folder written into the box in
    /// the same form (or without the brackets) stands for a card as well.
    /// </summary>
    public class ISDCardSetSelect : UserControl
    {
        private GroupBox groupBox1;
        private Label label1;
        private Label label2;
        public ComboBox m_SDCShowDiskComboBox;
        private Button m_SDCUpdataButton;
        private Button m_SDCNextButton;
        private Button m_SDCReturnButton;

        private ResourceManager rm = ResClass.GetResourceManager("JalvoZa.Res_SDCardSet.Res_ISDCardSetSelect");

        public ISDCardSetSelect()
        {
            InitializeComponent();
            groupBox1.Text = rm.GetString("Res_grp1");
            label1.Text = rm.GetString("Res_lbl1");
            label2.Text = rm.GetString("Res_lbl2");
            m_SDCUpdataButton.Text = rm.GetString("Res_btnUpdata");
            m_SDCNextButton.Text = rm.GetString("Res_btnNext");
            m_SDCReturnButton.Text = rm.GetString("Res_btnRtn");
            BindRemovableDrives();
        }

        /// <summary>
        /// Lists the ready removable drives, as the window does when a drive arrives.
        /// </summary>
        private void BindRemovableDrives()
        {
            m_SDCShowDiskComboBox.Items.Clear();
            foreach (DriveInfo di in DriveInfo.GetDrives())
            {
                // A name such as "E:\" gives "E:()". Drives that are not ready, and names with no
                // backslash after the first character, are left out.
                if (di.DriveType == DriveType.Removable && di.IsReady && di.Name.IndexOf('\\') > 0)
                {
                    m_SDCShowDiskComboBox.Items.Add(di.Name.Substring(0, di.Name.IndexOf('\\')) + "()");
                }
            }
            // Setting index 0 on an empty list would throw, so with no drive the selection is left
            // unset.
            if (m_SDCShowDiskComboBox.Items.Count > 0)
            {
                m_SDCShowDiskComboBox.SelectedIndex = 0;
            }
        }

        private void SDCUpdataButton_Click(object sender, EventArgs e)
        {
            BindRemovableDrives();
        }

        /// <summary>
        /// Reads the settings files of the chosen card and goes on to the settings on the card and
        /// on the PC.
        /// </summary>
        private void SDCNextButton_Click(object sender, EventArgs e)
        {
            // Typed text is brought to the list form. "E:" becomes "E:()" and is checked as "E:\",
            // and "D:\data" becomes "D:\data()" and is checked as "D:\data\".
            string strCard = m_SDCShowDiskComboBox.Text.Trim();
            if (!strCard.EndsWith("()"))
            {
                strCard += "()";
            }
            if (!Directory.Exists(strCard.Substring(0, strCard.Length - 2) + "\\"))
            {
                // It returns before the shared lists are touched, so the settings already loaded
                // stay as they were.
                MessageBox.Show(rm.GetString("Res_Err1"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            // These lists are static and shared with the next screen. They are emptied so that it
            // sees only what this card's files add.
            LR5092SDCardSet.setArray.Clear();
            LR5092SDCardSet.saveName.Clear();
            LR5092SDCardSet.arrSET.Clear();
            LR5092SDCardSet.LRSettingsList.Clear();
            LR5092SDCardSet.LRSettingsXML.Clear();
            LR5092SDCardSet sdCardSet = new LR5092SDCardSet();
            // The path is handed over in the bracketed form, before the files are read.
            sdCardSet.path(strCard);
            sdCardSet.ReadSETFile();
            ((MainWindow)this.ParentForm).ShowSDCManipulateWindow(1);
        }

        private void SDCReturnButton_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow(0);
        }

        private void InitializeComponent()
        {
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.m_SDCShowDiskComboBox = new System.Windows.Forms.ComboBox();
            this.m_SDCUpdataButton = new System.Windows.Forms.Button();
            this.m_SDCNextButton = new System.Windows.Forms.Button();
            this.m_SDCReturnButton = new System.Windows.Forms.Button();
            this.groupBox1.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.label1);
            this.groupBox1.Controls.Add(this.label2);
            this.groupBox1.Controls.Add(this.m_SDCShowDiskComboBox);
            this.groupBox1.Controls.Add(this.m_SDCUpdataButton);
            this.groupBox1.Controls.Add(this.m_SDCNextButton);
            this.groupBox1.Controls.Add(this.m_SDCReturnButton);
            this.groupBox1.Location = new System.Drawing.Point(0, -2);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(930, 475);
            this.groupBox1.TabIndex = 0;
            this.groupBox1.TabStop = false;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(20, 30);
            this.label1.Name = "label1";
            this.label1.TabIndex = 0;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(20, 70);
            this.label2.Name = "label2";
            this.label2.TabIndex = 1;
            // 
            // m_SDCShowDiskComboBox
            // 
            this.m_SDCShowDiskComboBox.Location = new System.Drawing.Point(20, 95);
            this.m_SDCShowDiskComboBox.Name = "m_SDCShowDiskComboBox";
            this.m_SDCShowDiskComboBox.Size = new System.Drawing.Size(400, 20);
            this.m_SDCShowDiskComboBox.TabIndex = 2;
            // 
            // m_SDCUpdataButton
            // 
            this.m_SDCUpdataButton.Location = new System.Drawing.Point(430, 90);
            this.m_SDCUpdataButton.Name = "m_SDCUpdataButton";
            this.m_SDCUpdataButton.Size = new System.Drawing.Size(85, 30);
            this.m_SDCUpdataButton.TabIndex = 3;
            this.m_SDCUpdataButton.UseVisualStyleBackColor = true;
            this.m_SDCUpdataButton.Click += new System.EventHandler(this.SDCUpdataButton_Click);
            // 
            // m_SDCNextButton
            // 
            this.m_SDCNextButton.Location = new System.Drawing.Point(745, 430);
            this.m_SDCNextButton.Name = "m_SDCNextButton";
            this.m_SDCNextButton.Size = new System.Drawing.Size(85, 40);
            this.m_SDCNextButton.TabIndex = 4;
            this.m_SDCNextButton.UseVisualStyleBackColor = true;
            this.m_SDCNextButton.Click += new System.EventHandler(this.SDCNextButton_Click);
            // 
            // m_SDCReturnButton
            // 
            this.m_SDCReturnButton.Location = new System.Drawing.Point(838, 430);
            this.m_SDCReturnButton.Name = "m_SDCReturnButton";
            this.m_SDCReturnButton.Size = new System.Drawing.Size(85, 40);
            this.m_SDCReturnButton.TabIndex = 5;
            this.m_SDCReturnButton.UseVisualStyleBackColor = true;
            this.m_SDCReturnButton.Click += new System.EventHandler(this.SDCReturnButton_Click);
            // 
            // ISDCardSetSelect
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.groupBox1);
            this.Name = "ISDCardSetSelect";
            this.Size = new System.Drawing.Size(932, 474);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.ResumeLayout(false);
        }
    }
}
