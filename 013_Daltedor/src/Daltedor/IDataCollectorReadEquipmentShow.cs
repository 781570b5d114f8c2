/*
 * Lists the attached data collectors, which come from the shared static list in
 * DataCollectorReadDataStruct. The chosen collector is written into the shared
 * DataCollectorReadShowEquipmentCheckedSelectStruct fields, where other reading screens pick it
 * up; the record screen reads its serial number. The refresh can be called from another thread,
 * and it re-enters itself on the UI thread. A click on a row sets the choice and tells MainWindow
 * to return to the select screen.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using DataCollectorReadDataStructFile;

namespace Daltedor
{
    /// <summary>
    /// Reading a data collector: the list of the attached collectors; a click chooses the one
    /// to read.
    /// </summary>
    public class IDataCollectorReadEquipmentShow : UserControl
    {
        private GroupBox groupBox1;
        private DataGridView m_DataCollectorReadEquipmentShowDataGridView;

        /// <summary>
        /// Parameterless delegate used to run the refresh again on the UI thread.
        /// </summary>
        private delegate void IDelegate();

        public IDataCollectorReadEquipmentShow()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Fills the list again from the attached collectors; the choice stays on the same
        /// collector, else goes to the first one. May be called from the communication thread.
        /// </summary>
        public void AddDataCollectorNewsDataToDataGridViewContorl()
        {
            if (this.InvokeRequired)
            {
                // Invoke waits until the UI thread has run the refresh, so the choice fields are
                // up to date when the caller continues.
                this.Invoke(new IDelegate(AddDataCollectorNewsDataToDataGridViewContorl));
                return;
            }
            // Rows are rebuilt in list order, so row i is list entry i, which SelectRow relies on.
            m_DataCollectorReadEquipmentShowDataGridView.Rows.Clear();
            int iSelectRow = -1;
            for (int i = 0; i < DataCollectorReadDataStruct.m_ArrayListDataCollectorReadEquipmentConnectStruct.Count; i++)
            {
                DataCollectorReadDataStruct.DataCollectorReadEquipmentConnectDataStruct newsdata = (DataCollectorReadDataStruct.DataCollectorReadEquipmentConnectDataStruct)DataCollectorReadDataStruct.m_ArrayListDataCollectorReadEquipmentConnectStruct[i];
                // First column: model name and, on a second line, the serial number in parentheses
                // (the rows are 36 px high). Second column: the comment.
                m_DataCollectorReadEquipmentShowDataGridView.Rows.Add(newsdata.m_strEquipmentModelName + "\r\n" + "(" + newsdata.m_strEquipmentSerialNumber + ")", newsdata.m_strEquipmentMachineGenusComment);
                // If the chosen serial is still attached, its row keeps the choice; if a serial
                // appears twice, the last matching row wins.
                if (newsdata.m_strEquipmentSerialNumber == DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectSerialNumber)
                {
                    iSelectRow = i;
                }
            }
            // For example, if the chosen collector is gone and 3 rows remain, row 0 is chosen.
            // With no rows, iSelectRow stays -1 and the choice is cleared.
            if (iSelectRow < 0 && m_DataCollectorReadEquipmentShowDataGridView.Rows.Count > 0)
            {
                iSelectRow = 0;
            }
            SelectRow(iSelectRow);
        }

        /// <summary>
        /// Chooses the collector of that row (-1: none) as the one to read.
        /// </summary>
        private void SelectRow(int iRow)
        {
            // Empty strings mean no collector; the record screen tests for an empty serial before
            // asking for records.
            if (iRow < 0)
            {
                DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectModeName = "";
                DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectSerialNumber = "";
                DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectMachineGenusComment = "";
                return;
            }
            DataCollectorReadDataStruct.DataCollectorReadEquipmentConnectDataStruct newsdata = (DataCollectorReadDataStruct.DataCollectorReadEquipmentConnectDataStruct)DataCollectorReadDataStruct.m_ArrayListDataCollectorReadEquipmentConnectStruct[iRow];
            DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectModeName = newsdata.m_strEquipmentModelName;
            DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectSerialNumber = newsdata.m_strEquipmentSerialNumber;
            DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectMachineGenusComment = newsdata.m_strEquipmentMachineGenusComment;
            // Only highlights the row; MultiSelect is off, so one row at most is selected.
            m_DataCollectorReadEquipmentShowDataGridView.Rows[iRow].Selected = true;
        }

        private void DataCollectorReadEquipmentShowDataGridView_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            // RowIndex is -1 for a header cell, so only data rows change the choice.
            if (e.RowIndex >= 0)
            {
                SelectRow(e.RowIndex);
                ((MainWindow)this.ParentForm).DataCollectorReadReturnToSelectWindow();
            }
        }

        private void InitializeComponent()
        {
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.m_DataCollectorReadEquipmentShowDataGridView = new System.Windows.Forms.DataGridView();
            this.groupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.m_DataCollectorReadEquipmentShowDataGridView)).BeginInit();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.m_DataCollectorReadEquipmentShowDataGridView);
            this.groupBox1.Location = new System.Drawing.Point(0, -7);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(220, 410);
            this.groupBox1.TabIndex = 0;
            this.groupBox1.TabStop = false;
            // 
            // m_DataCollectorReadEquipmentShowDataGridView
            // 
            this.m_DataCollectorReadEquipmentShowDataGridView.AllowUserToAddRows = false;
            this.m_DataCollectorReadEquipmentShowDataGridView.AllowUserToDeleteRows = false;
            this.m_DataCollectorReadEquipmentShowDataGridView.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight;
            this.m_DataCollectorReadEquipmentShowDataGridView.ColumnCount = 2;
            this.m_DataCollectorReadEquipmentShowDataGridView.ColumnHeadersVisible = false;
            this.m_DataCollectorReadEquipmentShowDataGridView.Location = new System.Drawing.Point(7, 18);
            this.m_DataCollectorReadEquipmentShowDataGridView.MultiSelect = false;
            this.m_DataCollectorReadEquipmentShowDataGridView.Name = "m_DataCollectorReadEquipmentShowDataGridView";
            this.m_DataCollectorReadEquipmentShowDataGridView.ReadOnly = true;
            this.m_DataCollectorReadEquipmentShowDataGridView.RowHeadersVisible = false;
            this.m_DataCollectorReadEquipmentShowDataGridView.RowTemplate.Height = 36;
            this.m_DataCollectorReadEquipmentShowDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.m_DataCollectorReadEquipmentShowDataGridView.Size = new System.Drawing.Size(205, 385);
            this.m_DataCollectorReadEquipmentShowDataGridView.TabIndex = 0;
            this.m_DataCollectorReadEquipmentShowDataGridView.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.DataCollectorReadEquipmentShowDataGridView_CellClick);
            // 
            // IDataCollectorReadEquipmentShow
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.groupBox1);
            this.Name = "IDataCollectorReadEquipmentShow";
            this.Size = new System.Drawing.Size(220, 404);
            this.groupBox1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.m_DataCollectorReadEquipmentShowDataGridView)).EndInit();
            this.ResumeLayout(false);
        }
    }
}
