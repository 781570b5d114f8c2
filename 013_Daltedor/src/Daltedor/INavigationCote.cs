/*
 * A navigation bar control: ten buttons, each showing an icon and a localized label, that switch
 * the parent window's screens and open help. The constructor builds the layout first, then
 * replaces the label text from a resource manager and loads a pair of icons per button from an
 * image folder beside the executable. Nine click handlers pass a ScreenKind value to the parent
 * MainWindow's ShowOrHideChildWindow; the help button instead opens help for the screen id the
 * parent is tracking. The parent calls SetButtonClickImage with an id from 1 to 10 to swap one
 * button's icon between its two states. Every handler casts ParentForm to MainWindow, so the
 * control only works when hosted on that form.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using Brilavel.LR5000.Lib;
using Brilavel.LR5000Utility;
using System.Timers;
using System.Resources;

namespace Daltedor
{
    /// <summary>
    /// Laid out as two group boxes of three buttons each ("set device" and "read data"), followed
    /// by four standalone buttons for viewing data, organizing data, options and help.
    /// </summary>
    public class INavigationCote : UserControl
    {
        private System.ComponentModel.IContainer components = null;
        private GroupBox groupBox1;
        private Button NMinitypeDataMeterSet;
        private Button NDataColledtorSet;
        private Button NSDCordSet;
        private GroupBox groupBox2;
        private Button NSDCordRead;
        private Button NMinitypeDataMeterRead;
        private Button NDataColledtorRead;
        private Button NSeeData;
        private Button NClearUp;
        private Button NOptionSet;
        private Button NHelp;

        /// <summary>
        /// Full path of the running executable; it is only used to derive strFilePaht.
        /// </summary>
        private string strPath;
        /// <summary>
        /// Folder that all button icons are loaded from; it is built once in InvalidButtonImage.
        /// </summary>
        private string strFilePaht;
        /// <summary>
        /// Icons come in pairs. A "One" field holds the *_ON file and is shown when a button is not
        /// selected. The matching "Two" field holds the *_OFF file and is shown when
        /// SetButtonClickImage marks that button selected.
        /// </summary>
        private Image m_ImageOneOne;
        private Image m_ImageOneTwo;
        private Image m_ImageTwoOne;
        private Image m_ImageTwoTwo;
        private Image m_ImageThreeOne;
        private Image m_ImageThreeTwo;
        /// <summary>
        /// The R-prefixed pairs belong to the three buttons in the read-data group; the unprefixed
        /// One to Three pairs belong to the matching set-device buttons.
        /// </summary>
        private Image m_ImageROneOne;
        private Image m_ImageROneTwo;
        private Image m_ImageRTwoOne;
        private Image m_ImageRTwoTwo;
        private Image m_ImageRThreeOne;
        private Image m_ImageRThreeTwo;
        /// <summary>
        /// Four to Seven map in order to NSeeData, NClearUp, NOptionSet and NHelp.
        /// </summary>
        private Image m_ImageFourOne;
        private Image m_ImageFourTwo;
        private Image m_ImageFiveOne;
        private Image m_ImageFiveTwo;
        private Image m_ImageSixOne;
        private Image m_ImageSixTwo;
        private Image m_ImageSevenOne;
        private Image m_ImageSevenTwo;

        /// <summary>
        /// Help
        /// </summary>
        LR5000Help clsHelp = new LR5000Help(Application.StartupPath);

        public INavigationCote()
        {
            // Must run first, because InvalidButtonImage writes to the controls created here and
            // would hit null references without them.
            InitializeComponent();

            //ボタン画像を無効にします
            InvalidButtonImage();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Fixed pixel layout. Each group is 276 wide, at x=4 and x=287, and holds 88-wide buttons
        /// at x=4, 94 and 184, a 90-pixel pitch. The standalone buttons continue that pitch at 569,
        /// 659, 749 and 839, inside a 932x55 control. The Japanese texts set here are defaults that
        /// InvalidButtonImage overwrites.
        /// </summary>
        private void InitializeComponent()
        {
            this.groupBox1 = new GroupBox();
            this.NMinitypeDataMeterSet = new Button();
            this.NDataColledtorSet = new Button();
            this.NSDCordSet = new Button();
            this.groupBox2 = new GroupBox();
            this.NSDCordRead = new Button();
            this.NMinitypeDataMeterRead = new Button();
            this.NDataColledtorRead = new Button();
            this.NSeeData = new Button();
            this.NClearUp = new Button();
            this.NOptionSet = new Button();
            this.NHelp = new Button();
            this.groupBox1.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.NMinitypeDataMeterSet);
            this.groupBox1.Controls.Add(this.NDataColledtorSet);
            this.groupBox1.Controls.Add(this.NSDCordSet);
            this.groupBox1.ForeColor = SystemColors.ControlText;
            this.groupBox1.Location = new Point(4, 1);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new Size(276, 53);
            this.groupBox1.TabIndex = 0;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "機器を設定する";
            // 
            // NMinitypeDataMeterSet
            // 
            this.NMinitypeDataMeterSet.ImageAlign = ContentAlignment.MiddleLeft;
            this.NMinitypeDataMeterSet.Location = new Point(4, 12);
            this.NMinitypeDataMeterSet.Name = "NMinitypeDataMeterSet";
            this.NMinitypeDataMeterSet.Size = new Size(88, 39);
            this.NMinitypeDataMeterSet.TabIndex = 0;
            this.NMinitypeDataMeterSet.Text = "  データ     ミニ";
            this.NMinitypeDataMeterSet.TextAlign = ContentAlignment.MiddleRight;
            this.NMinitypeDataMeterSet.UseVisualStyleBackColor = true;
            this.NMinitypeDataMeterSet.Click += new EventHandler(this.NMinitypeDataMeterSet_Click);
            // 
            // NDataColledtorSet
            // 
            this.NDataColledtorSet.Location = new Point(94, 12);
            this.NDataColledtorSet.Name = "NDataColledtorSet";
            this.NDataColledtorSet.Size = new Size(88, 39);
            this.NDataColledtorSet.TabIndex = 1;
            this.NDataColledtorSet.Text = "データ   コレクタ";
            this.NDataColledtorSet.TextAlign = ContentAlignment.MiddleRight;
            this.NDataColledtorSet.UseVisualStyleBackColor = true;
            this.NDataColledtorSet.Click += new EventHandler(this.NDataColledtorSet_Click);
            // 
            // NSDCordSet
            // 
            this.NSDCordSet.Location = new Point(184, 12);
            this.NSDCordSet.Name = "NSDCordSet";
            this.NSDCordSet.Size = new Size(88, 39);
            this.NSDCordSet.TabIndex = 2;
            this.NSDCordSet.Text = "SDカード";
            this.NSDCordSet.TextAlign = ContentAlignment.MiddleRight;
            this.NSDCordSet.UseVisualStyleBackColor = true;
            this.NSDCordSet.Click += new EventHandler(this.NSDCordSet_Click);
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.NSDCordRead);
            this.groupBox2.Controls.Add(this.NMinitypeDataMeterRead);
            this.groupBox2.Controls.Add(this.NDataColledtorRead);
            this.groupBox2.ForeColor = SystemColors.ControlText;
            this.groupBox2.Location = new Point(287, 1);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new Size(276, 53);
            this.groupBox2.TabIndex = 1;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "データを取り込む";
            // 
            // NSDCordRead
            // 
            this.NSDCordRead.Location = new Point(184, 12);
            this.NSDCordRead.Name = "NSDCordRead";
            this.NSDCordRead.Size = new Size(88, 39);
            this.NSDCordRead.TabIndex = 2;
            this.NSDCordRead.Text = "SDカード";
            this.NSDCordRead.TextAlign = ContentAlignment.MiddleRight;
            this.NSDCordRead.UseVisualStyleBackColor = true;
            this.NSDCordRead.Click += new EventHandler(this.NSDCordRead_Click);
            // 
            // NMinitypeDataMeterRead
            // 
            this.NMinitypeDataMeterRead.Location = new Point(4, 12);
            this.NMinitypeDataMeterRead.Name = "NMinitypeDataMeterRead";
            this.NMinitypeDataMeterRead.Size = new Size(88, 39);
            this.NMinitypeDataMeterRead.TabIndex = 0;
            this.NMinitypeDataMeterRead.Text = "  データ     ミニ";
            this.NMinitypeDataMeterRead.TextAlign = ContentAlignment.MiddleRight;
            this.NMinitypeDataMeterRead.UseVisualStyleBackColor = true;
            this.NMinitypeDataMeterRead.Click += new EventHandler(this.NMinitypeDataMeterRead_Click);
            // 
            // NDataColledtorRead
            // 
            this.NDataColledtorRead.Location = new Point(94, 12);
            this.NDataColledtorRead.Name = "NDataColledtorRead";
            this.NDataColledtorRead.Size = new Size(88, 39);
            this.NDataColledtorRead.TabIndex = 1;
            this.NDataColledtorRead.Text = "データ   コレクタ";
            this.NDataColledtorRead.TextAlign = ContentAlignment.MiddleRight;
            this.NDataColledtorRead.UseVisualStyleBackColor = true;
            this.NDataColledtorRead.Click += new EventHandler(this.NDataColledtorRead_Click);
            // 
            // NSeeData
            // 
            this.NSeeData.Location = new Point(569, 12);
            this.NSeeData.Name = "NSeeData";
            this.NSeeData.Size = new Size(88, 39);
            this.NSeeData.TabIndex = 2;
            this.NSeeData.Text = "  データ  を見る";
            this.NSeeData.TextAlign = ContentAlignment.MiddleRight;
            this.NSeeData.UseVisualStyleBackColor = true;
            this.NSeeData.Click += new EventHandler(this.NSeeData_Click);
            // 
            // NClearUp
            // 
            this.NClearUp.Location = new Point(659, 12);
            this.NClearUp.Name = "NClearUp";
            this.NClearUp.Size = new Size(88, 39);
            this.NClearUp.TabIndex = 3;
            this.NClearUp.Text = "  データ    を整理";
            this.NClearUp.TextAlign = ContentAlignment.MiddleRight;
            this.NClearUp.UseVisualStyleBackColor = true;
            this.NClearUp.Click += new EventHandler(this.NClearUp_Click);
            // 
            // NOptionSet
            // 
            this.NOptionSet.Location = new Point(749, 12);
            this.NOptionSet.Name = "NOptionSet";
            this.NOptionSet.Size = new Size(88, 39);
            this.NOptionSet.TabIndex = 4;
            this.NOptionSet.Text = "オプション";
            this.NOptionSet.TextAlign = ContentAlignment.MiddleRight;
            this.NOptionSet.UseVisualStyleBackColor = true;
            this.NOptionSet.Click += new EventHandler(this.NOptionSet_Click);
            // 
            // NHelp
            // 
            this.NHelp.Location = new Point(839, 12);
            this.NHelp.Name = "NHelp";
            this.NHelp.Size = new Size(88, 39);
            this.NHelp.TabIndex = 5;
            this.NHelp.Text = "ヘルプ";
            this.NHelp.TextAlign = ContentAlignment.MiddleRight;
            this.NHelp.UseVisualStyleBackColor = true;
            this.NHelp.Click += new EventHandler(this.NHelp_Click);
            // 
            // INavigationCote
            // 
            this.AutoScaleDimensions = new SizeF(6F, 12F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.Controls.Add(this.NHelp);
            this.Controls.Add(this.NOptionSet);
            this.Controls.Add(this.NClearUp);
            this.Controls.Add(this.NSeeData);
            this.Controls.Add(this.groupBox2);
            this.Controls.Add(this.groupBox1);
            this.Name = "INavigationCote";
            this.Size = new Size(932, 55);
            this.groupBox1.ResumeLayout(false);
            this.groupBox2.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        /// <summary>
        /// ボタン画像を無効にします
        /// </summary>
        private void InvalidButtonImage()
        {
            // Every key read below must exist under this resource base name.
            ResourceManager objResMan = ResClass.GetResourceManager("JalvoZa.Res_MainWindow.Res_INavigationCote");

            groupBox1.Text = objResMan.GetString("Res_grp1");
            // The two leading spaces push the label a little further from the icon. The same
            // padding is applied to the other buttons with a two-line label.
            NMinitypeDataMeterSet.Text = "  " + objResMan.GetString("Res_btn_NMinitypeDataMeterSet");
            NDataColledtorSet.Text = objResMan.GetString("Res_btn_NDataColledtorSet");
            NSDCordSet.Text = objResMan.GetString("Res_btn_NSDCordSet");

            groupBox2.Text = objResMan.GetString("Res_grp2");
            // The read-data buttons reuse the set-device keys, so each pair of buttons across the
            // two groups shows the same label and the group box title tells them apart.
            NSDCordRead.Text = objResMan.GetString("Res_btn_NSDCordSet");
            NMinitypeDataMeterRead.Text = "  " + objResMan.GetString("Res_btn_NMinitypeDataMeterSet");
            NDataColledtorRead.Text = objResMan.GetString("Res_btn_NDataColledtorSet");
            NSeeData.Text = "  " + objResMan.GetString("Res_btn_NSeeData");
            NClearUp.Text = "  " + objResMan.GetString("Res_btn_NClearUp");
            NOptionSet.Text = objResMan.GetString("Res_btn_NOptionSet"); 
            NHelp.Text = objResMan.GetString("Res_btn_NHelp");

            strPath = System.Windows.Forms.Application.ExecutablePath;
            // Cuts the path at its last separator to get the executable's directory. For example,
            // C:\App\Tool.exe becomes C:\App, and the next line makes it C:\App\Image\Navigation
            // fence.
            strFilePaht = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
            strFilePaht += "\\Image\\Navigation fence";

            // Each icon file is read once here and kept for the life of the control;
            // SetButtonClickImage only swaps references between these fields.
            m_ImageOneOne = ImageFile.FromFile(strFilePaht + "\\imgLR5000_ONx32.png");
            m_ImageOneTwo = ImageFile.FromFile(strFilePaht + "\\imgLR5000_OFFx32.png");
            m_ImageTwoOne = ImageFile.FromFile(strFilePaht + "\\imgLR5092_ONx32.png");
            m_ImageTwoTwo = ImageFile.FromFile(strFilePaht + "\\imgLR5092_OFFx32.png");
            m_ImageThreeOne = ImageFile.FromFile(strFilePaht + "\\imgSD_ONx32.png");
            m_ImageThreeTwo = ImageFile.FromFile(strFilePaht + "\\imgSD_OFFx32.png");
            m_ImageROneOne = ImageFile.FromFile(strFilePaht + "\\imgLR5000d_ONx32.png");
            m_ImageROneTwo = ImageFile.FromFile(strFilePaht + "\\imgLR5000d_OFFx32.png");
            m_ImageRTwoOne = ImageFile.FromFile(strFilePaht + "\\imgLR5092d_ONx32.png");
            m_ImageRTwoTwo = ImageFile.FromFile(strFilePaht + "\\imgLR5092d_OFFx32.png");
            m_ImageRThreeOne = ImageFile.FromFile(strFilePaht + "\\imgSDd_ONx32.png");
            m_ImageRThreeTwo = ImageFile.FromFile(strFilePaht + "\\imgSDd_OFFx32.png");
            m_ImageFourOne = ImageFile.FromFile(strFilePaht + "\\imgGraph_ONx32.png");
            m_ImageFourTwo = ImageFile.FromFile(strFilePaht + "\\imgGraph_OFFx32.png");
            m_ImageFiveOne = ImageFile.FromFile(strFilePaht + "\\imgFolder_ONx32.png");
            m_ImageFiveTwo = ImageFile.FromFile(strFilePaht + "\\imgFolder_OFFx32.png");
            m_ImageSixOne = ImageFile.FromFile(strFilePaht + "\\imgOption_ONx32.png");
            m_ImageSixTwo = ImageFile.FromFile(strFilePaht + "\\imgOption_OFFx32.png");
            m_ImageSevenOne = ImageFile.FromFile(strFilePaht + "\\imgHelp_ONx32.png");
            m_ImageSevenTwo = ImageFile.FromFile(strFilePaht + "\\imgHelp_OFFx32.png");

            // Initial state: every button shows its *_ON icon, to the left of its text.
            NMinitypeDataMeterSet.ImageAlign = ContentAlignment.MiddleLeft;
            NMinitypeDataMeterSet.Image = m_ImageOneOne;
            NMinitypeDataMeterSet.TextImageRelation = TextImageRelation.ImageBeforeText;

            NDataColledtorSet.ImageAlign = ContentAlignment.MiddleLeft;
            NDataColledtorSet.Image = m_ImageTwoOne;
            NDataColledtorSet.TextImageRelation = TextImageRelation.ImageBeforeText;

            NSDCordSet.ImageAlign = ContentAlignment.MiddleLeft;
            NSDCordSet.Image = m_ImageThreeOne;
            NSDCordSet.TextImageRelation = TextImageRelation.ImageBeforeText;

            NMinitypeDataMeterRead.ImageAlign = ContentAlignment.MiddleLeft;
            NMinitypeDataMeterRead.Image = m_ImageROneOne;
            NMinitypeDataMeterRead.TextImageRelation = TextImageRelation.ImageBeforeText;

            NDataColledtorRead.ImageAlign = ContentAlignment.MiddleLeft;
            NDataColledtorRead.Image = m_ImageRTwoOne;
            NDataColledtorRead.TextImageRelation = TextImageRelation.ImageBeforeText;

            NSDCordRead.ImageAlign = ContentAlignment.MiddleLeft;
            NSDCordRead.Image = m_ImageRThreeOne;
            NSDCordRead.TextImageRelation = TextImageRelation.ImageBeforeText;

            NSeeData.ImageAlign = ContentAlignment.MiddleLeft;
            NSeeData.Image = m_ImageFourOne;
            NSeeData.TextImageRelation = TextImageRelation.ImageBeforeText;

            NClearUp.ImageAlign = ContentAlignment.MiddleLeft;
            NClearUp.Image = m_ImageFiveOne;
            NClearUp.TextImageRelation = TextImageRelation.ImageBeforeText;

            NOptionSet.ImageAlign = ContentAlignment.MiddleLeft;
            NOptionSet.Image = m_ImageSixOne;
            NOptionSet.TextImageRelation = TextImageRelation.ImageBeforeText;

            NHelp.ImageAlign = ContentAlignment.MiddleLeft;
            NHelp.Image = m_ImageSevenOne;
            NHelp.TextImageRelation = TextImageRelation.ImageBeforeText;
        }

        /// <summary>
        /// 選択項目を更新します
        /// </summary>
        /// <param name="iShowID">選択項目ID</param>
        /// <param name="bIsSelect">選択されているかどうか</param>
        public void SetButtonClickImage(int iShowID, bool bIsSelect)
        {
            // Ids 1 to 3 are the set-device group, 4 to 6 the read-data group, and 7 to 10 are
            // NSeeData, NClearUp, NOptionSet and NHelp. Any other id changes nothing. For example,
            // (5, true) puts m_ImageRTwoTwo, loaded from imgLR5092d_OFFx32.png, on
            // NDataColledtorRead, and (5, false) restores m_ImageRTwoOne.
            switch (iShowID)
            {
                case 1:
                    if (bIsSelect)
                    {
                        // Alignment and text relation are set again with each image swap, keeping
                        // the icon on the left as the constructor set it.
                        NMinitypeDataMeterSet.ImageAlign = ContentAlignment.MiddleLeft;
                        NMinitypeDataMeterSet.Image = m_ImageOneTwo;
                        NMinitypeDataMeterSet.TextImageRelation = TextImageRelation.ImageBeforeText;
                    }
                    else
                    {
                        NMinitypeDataMeterSet.ImageAlign = ContentAlignment.MiddleLeft;
                        NMinitypeDataMeterSet.Image = m_ImageOneOne;
                        NMinitypeDataMeterSet.TextImageRelation = TextImageRelation.ImageBeforeText;
                    }
                    break;
                case 2:
                    if (bIsSelect)
                    {
                        NDataColledtorSet.ImageAlign = ContentAlignment.MiddleLeft;
                        NDataColledtorSet.Image = m_ImageTwoTwo;
                        NDataColledtorSet.TextImageRelation = TextImageRelation.ImageBeforeText;
                    }
                    else
                    {
                        NDataColledtorSet.ImageAlign = ContentAlignment.MiddleLeft;
                        NDataColledtorSet.Image = m_ImageTwoOne;
                        NDataColledtorSet.TextImageRelation = TextImageRelation.ImageBeforeText;
                    }
                    break;
                case 3:
                    if (bIsSelect)
                    {
                        NSDCordSet.ImageAlign = ContentAlignment.MiddleLeft;
                        NSDCordSet.Image = m_ImageThreeTwo;
                        NSDCordSet.TextImageRelation = TextImageRelation.ImageBeforeText;
                    }
                    else
                    {
                        NSDCordSet.ImageAlign = ContentAlignment.MiddleLeft;
                        NSDCordSet.Image = m_ImageThreeOne;
                        NSDCordSet.TextImageRelation = TextImageRelation.ImageBeforeText;
                    }
                    break;
                case 4:
                    if (bIsSelect)
                    {
                        NMinitypeDataMeterRead.ImageAlign = ContentAlignment.MiddleLeft;
                        NMinitypeDataMeterRead.Image = m_ImageROneTwo;
                        NMinitypeDataMeterRead.TextImageRelation = TextImageRelation.ImageBeforeText;
                    }
                    else
                    {
                        NMinitypeDataMeterRead.ImageAlign = ContentAlignment.MiddleLeft;
                        NMinitypeDataMeterRead.Image = m_ImageROneOne;
                        NMinitypeDataMeterRead.TextImageRelation = TextImageRelation.ImageBeforeText;
                    }
                    break;
                case 5:
                    if (bIsSelect)
                    {
                        NDataColledtorRead.ImageAlign = ContentAlignment.MiddleLeft;
                        NDataColledtorRead.Image = m_ImageRTwoTwo;
                        NDataColledtorRead.TextImageRelation = TextImageRelation.ImageBeforeText;
                    }
                    else
                    {
                        NDataColledtorRead.ImageAlign = ContentAlignment.MiddleLeft;
                        NDataColledtorRead.Image = m_ImageRTwoOne;
                        NDataColledtorRead.TextImageRelation = TextImageRelation.ImageBeforeText;
                    }
                    break;
                case 6:
                    if (bIsSelect)
                    {
                        NSDCordRead.ImageAlign = ContentAlignment.MiddleLeft;
                        NSDCordRead.Image = m_ImageRThreeTwo;
                        NSDCordRead.TextImageRelation = TextImageRelation.ImageBeforeText;
                    }
                    else
                    {
                        NSDCordRead.ImageAlign = ContentAlignment.MiddleLeft;
                        NSDCordRead.Image = m_ImageRThreeOne;
                        NSDCordRead.TextImageRelation = TextImageRelation.ImageBeforeText;
                    }
                    break;
                case 7:
                    if (bIsSelect)
                    {
                        NSeeData.ImageAlign = ContentAlignment.MiddleLeft;
                        NSeeData.Image = m_ImageFourTwo;
                        NSeeData.TextImageRelation = TextImageRelation.ImageBeforeText;
                        // Only ids 7, 9 and 10 also move keyboard focus to the button when it is
                        // selected; the other ids change the icon alone.
                        NSeeData.Focus();
                    }
                    else
                    {
                        NSeeData.ImageAlign = ContentAlignment.MiddleLeft;
                        NSeeData.Image = m_ImageFourOne;
                        NSeeData.TextImageRelation = TextImageRelation.ImageBeforeText;
                    }
                    break;
                case 8:
                    if (bIsSelect)
                    {
                        NClearUp.ImageAlign = ContentAlignment.MiddleLeft;
                        NClearUp.Image = m_ImageFiveTwo;
                        NClearUp.TextImageRelation = TextImageRelation.ImageBeforeText;
                    }
                    else
                    {
                        NClearUp.ImageAlign = ContentAlignment.MiddleLeft;
                        NClearUp.Image = m_ImageFiveOne;
                        NClearUp.TextImageRelation = TextImageRelation.ImageBeforeText;
                    }
                    break;
                case 9:
                    if (bIsSelect)
                    {
                        NOptionSet.ImageAlign = ContentAlignment.MiddleLeft;
                        NOptionSet.Image = m_ImageSixTwo;
                        NOptionSet.TextImageRelation = TextImageRelation.ImageBeforeText;
                        NOptionSet.Focus();
                    }
                    else
                    {
                        NOptionSet.ImageAlign = ContentAlignment.MiddleLeft;
                        NOptionSet.Image = m_ImageSixOne;
                        NOptionSet.TextImageRelation = TextImageRelation.ImageBeforeText;
                    }
                    break;
                case 10:
                    if (bIsSelect)
                    {
                        NHelp.ImageAlign = ContentAlignment.MiddleLeft;
                        NHelp.Image = m_ImageSevenTwo;
                        NHelp.TextImageRelation = TextImageRelation.ImageBeforeText;
                        NHelp.Focus();
                    }
                    else
                    {
                        NHelp.ImageAlign = ContentAlignment.MiddleLeft;
                        NHelp.Image = m_ImageSevenOne;
                        NHelp.TextImageRelation = TextImageRelation.ImageBeforeText;
                    }
                    break;

            }

        }

        /// <summary>
        /// ミニタイプ データサイドをクリックします
        /// </summary>
        /// <param name="sender">イベントの送信元。</param>
        /// <param name="e">イベントなし。</param>
        private void NMinitypeDataMeterSet_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow((int)ScreenKind.ML8000minitypeDataMeterSet);
        }

        /// <summary>
        /// データコレクタをクリックします
        /// </summary>
        /// <param name="sender">イベントの送信元。</param>
        /// <param name="e">イベントなし。</param>
        private void NDataColledtorSet_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow((int)ScreenKind.ML8510DataColledtorSet);
        }

        /// <summary>
        /// SDカードをクリックします
        /// </summary>
        /// <param name="sender">イベントの送信元。</param>
        /// <param name="e">イベントなし。</param>
        private void NSDCordSet_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow((int)ScreenKind.SDCordSet);
        }

        /// <summary>
        /// ミニタイプ データサイドをクリックします
        /// </summary>
        /// <param name="sender">イベントの送信元。</param>
        /// <param name="e">イベントなし。</param>
        private void NMinitypeDataMeterRead_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow((int)ScreenKind.ML8000minitypeDataMeterRead);
        }

        /// <summary>
        /// データコレクタをクリックします
        /// </summary>
        /// <param name="sender">イベントの送信元。</param>
        /// <param name="e">イベントなし。</param>
        private void NDataColledtorRead_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow((int)ScreenKind.ML8510DataColledtorRead);
        }

        /// <summary>
        /// SDカードをクリックします
        /// </summary>
        /// <param name="sender">イベントの送信元。</param>
        /// <param name="e">イベントなし。</param>
        private void NSDCordRead_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow((int)ScreenKind.SDCordRead);
        }

        /// <summary>
        /// グラフ表示をクリックします
        /// </summary>
        /// <param name="sender">イベントの送信元。</param>
        /// <param name="e">イベントなし。</param>
        private void NSeeData_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow((int)ScreenKind.GraphDisplay);
        }

        /// <summary>
        /// データを整理をクリックします
        /// </summary>
        /// <param name="sender">イベントの送信元。</param>
        /// <param name="e">イベントなし。</param>
        private void NClearUp_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow((int)ScreenKind.DataOrganization);
        }


        /// <summary>
        /// オプションをクリックします
        /// </summary>
        /// <param name="sender">イベントの送信元。</param>
        /// <param name="e">イベントなし。</param>
        private void NOptionSet_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow((int)ScreenKind.OptionSetting);
        }

        /// <summary>
        /// ヘルプをクリックします
        /// </summary>
        /// <param name="sender">イベントの送信元。</param>
        /// <param name="e">イベントなし。</param>
        private void NHelp_Click(object sender, EventArgs e)
        {
            // Delegates to the public ShowHelpFile, so the parent can open the same help without a
            // click.
            ShowHelpFile();
        }

        /// <summary>
        /// ヘルプファイル表時します
        /// </summary>
        public void ShowHelpFile()
        {
            // Reads the screen id the parent currently tracks for help. The cast to MainWindow
            // throws if the control sits on any other form.
            int iShowHelpWndID = ((MainWindow)this.ParentForm).m_iShowHelpWndID;

            // 画面IDはヘルプの画面種別と同じ番号（0～9）
            if (iShowHelpWndID >= 0 && iShowHelpWndID <= 9)
            {
                // The id is cast straight to the enum, so the parent's numbering must stay in step
                // with UtilityScreenKind. Ids outside 0 to 9, such as -1 or 10, are ignored and
                // nothing opens.
                clsHelp.ShowHelp((LR5000Help.UtilityScreenKind)iShowHelpWndID);
            }
        }
    }

}
