/*
 * A user control that lists data collectors in a grid bound to the shared table
 * LR5092.LR5092EquipmentShow.DtdgvMessage, where a hidden Check column marks the selected row.
 * Clicking a different row first offers to send any pending settings changes, then reports the row
 * index and its Serial to the parent MainWindow. Ticking the check box merges saved collectors
 * from GetLR5092SetXml into the table without repeating serials. Unticking it removes every row
 * whose PCLR5092 flag is false. Captions come from a resource manager in the constructor, and the
 * first column's header is set again on Load.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Text;
using System.Windows.Forms;
using System.Resources;//添加程序集

namespace Daltedor
{
    /// <summary>
    /// 装置搜索的界面
    /// </summary>
    public class IDataCollectorSetEquipmentShow : UserControl
    {
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        #region CreateComponent
        private GroupBox groupBox1;
        /// <summary>
        /// Bound to DtdgvMessage in the check-box handler; each grid column maps to a table column
        /// through its DataPropertyName.
        /// </summary>
        public DataGridView DgvMessage;
        private Label label1;
        private DataGridViewTextBoxColumn ModelKind;
        private DataGridViewTextBoxColumn ModuleComment;
        /// <summary>
        /// The five hidden columns hold row state rather than display text. Check marks the
        /// selected row, PCLR5092 decides whether a row survives unticking the check box, and
        /// Serial is the value passed to MainWindow on a click.
        /// </summary>
        private DataGridViewCheckBoxColumn Check;
        private DataGridViewCheckBoxColumn PCLR5092;
        private DataGridViewTextBoxColumn Serial;
        private DataGridViewCheckBoxColumn Connect;
        private DataGridViewTextBoxColumn ModelNum;
        public CheckBox ChkShowNoConnectEquipment;
        #endregion
        private void InitializeComponent()
        {
            DataGridViewCellStyle dataGridViewCellStyle1 = new DataGridViewCellStyle();
            DataGridViewCellStyle dataGridViewCellStyle2 = new DataGridViewCellStyle();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.DgvMessage = new System.Windows.Forms.DataGridView();
            this.ModelKind = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ModuleComment = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Check = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.PCLR5092 = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.Serial = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Connect = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.ModelNum = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.label1 = new System.Windows.Forms.Label();
            this.ChkShowNoConnectEquipment = new System.Windows.Forms.CheckBox();
            this.groupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.DgvMessage)).BeginInit();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.DgvMessage);
            this.groupBox1.Controls.Add(this.label1);
            this.groupBox1.Controls.Add(this.ChkShowNoConnectEquipment);
            this.groupBox1.Location = new System.Drawing.Point(1, -2);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(220, 475);
            this.groupBox1.TabIndex = 1;
            this.groupBox1.TabStop = false;
            // 
            // DgvMessage
            // 
            this.DgvMessage.AllowUserToAddRows = false;
            this.DgvMessage.AllowUserToDeleteRows = false;
            this.DgvMessage.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.DgvMessage.BackgroundColor = System.Drawing.Color.White;
            this.DgvMessage.ColumnHeadersHeight = 45;
            this.DgvMessage.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            this.DgvMessage.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.ModelKind,
            this.ModuleComment,
            this.Check,
            this.PCLR5092,
            this.Serial,
            this.Connect,
            this.ModelNum});
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.DgvMessage.DefaultCellStyle = dataGridViewCellStyle1;
            this.DgvMessage.Location = new System.Drawing.Point(7, 41);
            this.DgvMessage.MultiSelect = false;
            this.DgvMessage.Name = "DgvMessage";
            this.DgvMessage.RowHeadersVisible = false;
            this.DgvMessage.RowHeadersWidth = 45;
            this.DgvMessage.RowTemplate.Height = 45;
            this.DgvMessage.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.DgvMessage.Size = new System.Drawing.Size(205, 379);
            this.DgvMessage.TabIndex = 0;
            this.DgvMessage.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.DgvMessage_CellClick);
            // 
            // ModelKind
            // 
            this.ModelKind.DataPropertyName = "ModelKind";
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.ModelKind.DefaultCellStyle = dataGridViewCellStyle2;
            this.ModelKind.FillWeight = 96.4467F;
            this.ModelKind.HeaderText = "機種(製造番号)";
            this.ModelKind.Name = "ModelKind";
            this.ModelKind.ReadOnly = true;
            this.ModelKind.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // ModuleComment
            // 
            this.ModuleComment.DataPropertyName = "ModuleComment";
            this.ModuleComment.FillWeight = 103.5533F;
            this.ModuleComment.HeaderText = "機種コメント";
            this.ModuleComment.Name = "ModuleComment";
            this.ModuleComment.ReadOnly = true;
            this.ModuleComment.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // Check
            // 
            this.Check.DataPropertyName = "Check";
            this.Check.HeaderText = "Check";
            this.Check.Name = "Check";
            this.Check.Visible = false;
            // 
            // PCLR5092
            // 
            this.PCLR5092.DataPropertyName = "PCLR5092";
            this.PCLR5092.HeaderText = "PCLR5092";
            this.PCLR5092.Name = "PCLR5092";
            this.PCLR5092.Visible = false;
            // 
            // Serial
            // 
            this.Serial.DataPropertyName = "Serial";
            this.Serial.HeaderText = "Serial";
            this.Serial.Name = "Serial";
            this.Serial.Visible = false;
            // 
            // Connect
            // 
            this.Connect.DataPropertyName = "Connect";
            this.Connect.HeaderText = "Connect";
            this.Connect.Name = "Connect";
            this.Connect.Visible = false;
            // 
            // ModelNum
            // 
            this.ModelNum.DataPropertyName = "ModelNum";
            this.ModelNum.HeaderText = "ModelNum";
            this.ModelNum.Name = "ModelNum";
            this.ModelNum.Visible = false;
            // 
            // label1
            // 
            this.label1.Font = new System.Drawing.Font("宋体", 9F);
            this.label1.Location = new System.Drawing.Point(8, 13);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(204, 25);
            this.label1.TabIndex = 3;
            this.label1.Text = "設定するデータコレクタを";
            // 
            // ChkShowNoConnectEquipment
            // 
            this.ChkShowNoConnectEquipment.CheckAlign = System.Drawing.ContentAlignment.TopLeft;
            this.ChkShowNoConnectEquipment.Font = new System.Drawing.Font("宋体", 9F);
            this.ChkShowNoConnectEquipment.Location = new System.Drawing.Point(5, 434);
            this.ChkShowNoConnectEquipment.Name = "ChkShowNoConnectEquipment";
            this.ChkShowNoConnectEquipment.Size = new System.Drawing.Size(206, 36);
            this.ChkShowNoConnectEquipment.TabIndex = 1;
            this.ChkShowNoConnectEquipment.Text = "パソコンに接続されていないデータコレクタも表示する";
            this.ChkShowNoConnectEquipment.TextAlign = System.Drawing.ContentAlignment.TopLeft;
            this.ChkShowNoConnectEquipment.UseVisualStyleBackColor = true;
            this.ChkShowNoConnectEquipment.CheckedChanged += new System.EventHandler(this.ChkShowNoConnectEquipment_CheckedChanged);
            // 
            // IDataCollectorSetEquipmentShow
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.groupBox1);
            this.Name = "IDataCollectorSetEquipmentShow";
            this.Size = new System.Drawing.Size(220, 474);
            this.Load += new System.EventHandler(this.IDataCollectorSetEquipmentShow_Load);
            this.groupBox1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.DgvMessage)).EndInit();
            this.ResumeLayout(false);

        }
        #endregion

        #region 设置语言
        /// <summary>
        /// 设置语言：读取语言内容
        /// </summary>
        ResourceManager resoManger = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_DataCollectorSet.Res_SetEquipmentShow");

        /// <summary>
        /// Called from the constructor after InitializeComponent, so the controls it writes already
        /// exist; the Load handler later replaces the ModelKind header set here.
        /// </summary>
        private void ViewControlText()
        {
            label1.Text = resoManger.GetString("Res_lbl1")+Environment.NewLine+resoManger.GetString("Res_lbl2");
            ChkShowNoConnectEquipment.Text = resoManger.GetString("Res_chkEquipment"); 
            ModelKind.HeaderText = resoManger.GetString("Res_gdvModelKind");
            ModuleComment.HeaderText = resoManger.GetString("Res_gdvModelComment"); 
        }

        #endregion
        public IDataCollectorSetEquipmentShow()
        {
            InitializeComponent();
            ViewControlText();

        }
        /// <summary>
        /// 点开集线器界面的相应lR5092
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void DgvMessage_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex != -1)
            {
                // If no row has Check set, DataGrid stays 0, so a click on row 0 is treated as the
                // already selected row and ignored.
                int DataGrid = 0;
                for (int i = 0; i < LR5092.LR5092EquipmentShow.DtdgvMessage.Rows.Count; i++)
                {
                    if (Convert.ToBoolean(LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[i]["Check"]))
                    {
                        DataGrid = i;
                        break;
                    }
                }
               // Clicking the row that is already checked does nothing; only a change of selection
               // goes on.
               if(DataGrid!=e.RowIndex)
                {
                    // When CheckLR5092SettingsChange reports a difference for the stored comment
                    // and send-clock values, the user is asked before switching. OK sends
                    // everything to the PC, and any other result clears the model comment text.
                    if (LR5092.LR5092CollectorSet.CheckLR5092SettingsChange(LR5092.LR5092CollectorSet.ModuleComment, LR5092.LR5092CollectorSet.fSendClock))
                    {
                        IMinitypeDataMeterSetChengedIsSaveWnd m_IsSaveWnd = new IMinitypeDataMeterSetChengedIsSaveWnd();
                        DialogResult dr = m_IsSaveWnd.ShowDialog(); //装置点击运行后

                        if (dr == DialogResult.OK)
                        {
                            ((MainWindow)this.ParentForm).SendAllMessageToPC();
                        }
                        else
                        {
                            ((MainWindow)this.ParentForm).ClearTxtModelComment();
                        }
                     
                        
                    }
                    ((MainWindow)this.Parent).DgvMessageCellClick(e.RowIndex, Convert.ToInt32(DgvMessage.Rows[e.RowIndex].Cells["Serial"].Value));
                }
                   
            }



        }


        private void ChkShowNoConnectEquipment_CheckedChanged(object sender, EventArgs e)
        {
            if (ChkShowNoConnectEquipment.Checked)
            {
                // Each saved collector becomes a row with Check, Connect and PCLR5092 all false,
                // so it is dropped again when the box is unticked. ModelKind shows the converted
                // module number with the serial in parentheses on a second line.
                List<LR5092.LR5092SetXml> m_lR5092List = LR5092.LR5092CollectorSet.GetLR5092SetXml();
                for (int i = 0; i < m_lR5092List.Count; i++)
                {
                    DataRow dr = LR5092.LR5092EquipmentShow.DtdgvMessage.NewRow();
                    dr["ModelKind"] = LR5092.PublicClass.ConvertOption(m_lR5092List[i].ModuleNum) + Environment.NewLine + "(" + m_lR5092List[i].Serial + ")";
                    dr["ModuleComment"] = m_lR5092List[i].ModuleComment;
                    dr["Check"] = false;
                    dr["Serial"] = m_lR5092List[i].Serial;
                    dr["Connect"] = false;
                    dr["ModelNum"] = m_lR5092List[i].ModuleNum;
                    dr["PCLR5092"] = false;
                    // The first row added to an empty table is marked as selected and reported to
                    // MainWindow at once as row 0, so a selection exists.
                    if (LR5092.LR5092EquipmentShow.DtdgvMessage.Rows.Count == 0)
                    {

                        dr["Check"] = true;
                        LR5092.LR5092EquipmentShow.DtdgvMessage.Rows.Add(dr);
                        ((MainWindow)this.Parent).DgvMessageCellClick(0, Convert.ToInt32(m_lR5092List[i].Serial));
                    }
                    else
                    {
                       
                        bool tf = true;
                        // A saved collector is skipped when any existing row's Serial text equals
                        // its serial, so a collector already shown is not listed twice.
                        for (int colin = 0; colin < LR5092.LR5092EquipmentShow.DtdgvMessage.Rows.Count; colin++)
                        {
                                if (LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[colin]["Serial"].ToString().Equals(m_lR5092List[i].Serial))
                                {
                                    tf = false;
                                    break;
                                }
                        }
                        if (tf)
                        {
                            LR5092.LR5092EquipmentShow.DtdgvMessage.Rows.Add(dr);
                        }
                    }
                }
                if (LR5092.LR5092EquipmentShow.DtdgvMessage.Rows.Count > 0)
                {
                    // Binds only once; rows added to the bound table afterwards show up without
                    // DataSource being reset.
                    if (!(DgvMessage.DataSource is DataTable))
                    {
                        DgvMessage.DataSource = LR5092.LR5092EquipmentShow.DtdgvMessage;
                    }
                }
                ((MainWindow)this.Parent).DCSetShowOrHidden();

            }
            else
            {
                // Walks backwards so that RemoveAt does not shift the indexes of rows still to be
                // visited; rows with PCLR5092 true are kept.
                for (int i = LR5092.LR5092EquipmentShow.DtdgvMessage.Rows.Count - 1; i >= 0; i--)
                {
                    if (!Convert.ToBoolean(LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[i]["PCLR5092"]))
                    {
                        LR5092.LR5092EquipmentShow.DtdgvMessage.Rows.RemoveAt(i);
                    }
                }
                ((MainWindow)this.Parent).DCSetShowOrHidden();

            }

        }

        private void IDataCollectorSetEquipmentShow_Load(object sender, EventArgs e)
        {
            // Runs after the constructor and overwrites the ModelKind header that ViewControlText
            // set, using a two-line caption built from Res_Str1 and Res_Str2.
            DgvMessage.Columns[0].HeaderText = resoManger.GetString("Res_Str1") + Environment.NewLine + resoManger.GetString("Res_Str2");
            
     
        }

      
    }
}
