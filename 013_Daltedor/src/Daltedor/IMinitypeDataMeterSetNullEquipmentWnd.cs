/*
 * A user control that shows two images, two localized labels and a return button, which asks the
 * parent MainWindow form to call ShowOrHideChildWindow(0). The constructor must run
 * InitializeComponent first, because both InavalidShowImage and ViewControltext write to controls
 * that it creates. The images are loaded from an Image\MinitypeDataMeterSeting folder beside the
 * running executable.
 */
using System;
using System.Text;

namespace Daltedor
{
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Text;
    using System.Windows.Forms;
    using System.Resources;//添加程序集

    public class IMinitypeDataMeterSetNullEquipmentWnd : UserControl
    {
        #region CreateComponents
        private string strPath;
        private string strFilePaht;
        private Image m_ImageOne;
        private Image m_ImageTwo;
        private Image m_ImageThree;
        #endregion

        /// <summary>
        /// 设置语言：读取语言内容
        /// </summary>
        ResourceManager controlManager = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_MiniMachine.Res_IMDMSNullEquipmentWnd");

        public IMinitypeDataMeterSetNullEquipmentWnd()
        {
            InitializeComponent();
            InavalidShowImage();
            ViewControltext();

        }
        /// <summary>
        /// 初始化载入的图片
        /// </summary>
        private void InavalidShowImage()
        {
            strPath = Application.ExecutablePath;
            // Cuts the executable's file name off at the last directory separator, so dir\app.exe
            // leaves dir; the next line then appends \Image\MinitypeDataMeterSeting.
            strFilePaht = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
            strFilePaht += @"\Image\MinitypeDataMeterSeting" ;

            // The first two images go onto the two picture labels, and the third goes onto the
            // return button, centred and drawn before its text.
            m_ImageOne = ImageFile.FromFile(strFilePaht + @"\imgInfo_x44.png");
            m_ImageTwo = ImageFile.FromFile(strFilePaht + @"\imgLR5000x500.png");
            m_ImageThree = ImageFile.FromFile(strFilePaht + @"\imgHome_x16.png");
            m_ShowImageOneLabel.Image = m_ImageOne;
            m_ShowImageTwoLabel.Image = m_ImageTwo;

                m_MinitypeDataMeterSetReturn.ImageAlign = ContentAlignment.MiddleCenter;
                m_MinitypeDataMeterSetReturn.Image = m_ImageThree;
                m_MinitypeDataMeterSetReturn.TextImageRelation = TextImageRelation.ImageBeforeText;
        }

        #region Events
        /// <summary>
        /// Works only while this control sits on a MainWindow form, because ParentForm is cast to
        /// MainWindow directly.
        /// </summary>
        private void MinitypeDataMeterSetReturn_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow(0);
        }
        #endregion

        #region 设置语言
        /// <summary>
        /// label1 and label2 start as two spaces in InitializeComponent and get their real text
        /// only here.
        /// </summary>
        private void ViewControltext()
        {
            label1.Text = controlManager.GetString("Res_lbl1");
            label2.Text = controlManager.GetString("Res_lbl2");
            m_MinitypeDataMeterSetReturn.Text = controlManager.GetString("Res_btnRtn");
        }

        #endregion

        #region Component Designer generated code
        #region Margin
        private GroupBox groupBox1;
        private Button m_MinitypeDataMeterSetReturn;
        private Label m_ShowImageTwoLabel;
        private Label m_ShowImageOneLabel;
        private Label label2;
        private Label label1;
        #endregion


        #region cbt: Clean up any resources being used.
        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // Frees the designer container only on explicit disposal. InitializeComponent never
            // assigns components, so the null check skips that call.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
        #endregion

        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.m_MinitypeDataMeterSetReturn = new System.Windows.Forms.Button();
            this.label2 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.m_ShowImageTwoLabel = new System.Windows.Forms.Label();
            this.m_ShowImageOneLabel = new System.Windows.Forms.Label();
            this.groupBox1.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.m_ShowImageTwoLabel);
            this.groupBox1.Controls.Add(this.m_ShowImageOneLabel);
            this.groupBox1.Controls.Add(this.label2);
            this.groupBox1.Controls.Add(this.label1);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterSetReturn);
            this.groupBox1.Location = new System.Drawing.Point(0, -2);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(712, 475);
            this.groupBox1.TabIndex = 0;
            this.groupBox1.TabStop = false;
            // 
            // m_MinitypeDataMeterSetReturn
            // 
            this.m_MinitypeDataMeterSetReturn.Location = new System.Drawing.Point(622, 430);
            this.m_MinitypeDataMeterSetReturn.Name = "m_MinitypeDataMeterSetReturn";
            this.m_MinitypeDataMeterSetReturn.Size = new System.Drawing.Size(85, 40);
            this.m_MinitypeDataMeterSetReturn.TabIndex = 1;
            this.m_MinitypeDataMeterSetReturn.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterSetReturn.Click += new System.EventHandler(this.MinitypeDataMeterSetReturn_Click);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(71, 46);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(13, 12);
            this.label2.TabIndex = 4;
            this.label2.Text = "  ";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(71, 26);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(13, 12);
            this.label1.TabIndex = 3;
            this.label1.Text = "  ";
            // 
            // m_ShowImageTwoLabel
            // 
            this.m_ShowImageTwoLabel.Location = new System.Drawing.Point(104, 94);
            this.m_ShowImageTwoLabel.Name = "m_ShowImageTwoLabel";
            this.m_ShowImageTwoLabel.Size = new System.Drawing.Size(500, 300);
            this.m_ShowImageTwoLabel.TabIndex = 6;
            // 
            // m_ShowImageOneLabel
            // 
            this.m_ShowImageOneLabel.Location = new System.Drawing.Point(19, 17);
            this.m_ShowImageOneLabel.Name = "m_ShowImageOneLabel";
            this.m_ShowImageOneLabel.Size = new System.Drawing.Size(48, 48);
            this.m_ShowImageOneLabel.TabIndex = 5;
            // 
            // IMinitypeDataMeterSetNullEquipmentWnd
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.groupBox1);
            this.Name = "IMinitypeDataMeterSetNullEquipmentWnd";
            this.Size = new System.Drawing.Size(712, 474);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.ResumeLayout(false);

        }


        #endregion
    }
}
