/*
 * A Windows Forms panel lists the equipment entries held in a shared static list, with one grid
 * row per entry. Each row shows the model name with the serial number beneath it, and the comment
 * beside it. Every refill goes through AddMinitypeDataMeterNewsDataToDataGridViewContorl, which
 * moves itself to the UI thread, sorts the shared list in place by the order chosen with the two
 * radio buttons, rebuilds the rows and restores the earlier selection by model name and serial
 * number. Rows are inserted in list order, so row i always matches list entry i. SelectRow relies
 * on this: it copies entry i into a shared selection struct and asks the parent MainWindow to show
 * its details. The sort flags and the selection live in static structs shared with other code, and
 * the control must sit on a MainWindow form whenever a row gets selected.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Data;
using System.Windows.Forms;
using System.Resources;

namespace Daltedor
{
  /// <summary>
  /// iEquipmentShow の概要の説明です。
  /// </summary>
  public class IMinitypeDataMeterReadEquipmentShow : System.Windows.Forms.UserControl
  {
    private System.Windows.Forms.GroupBox groupBox1;
    private System.Windows.Forms.GroupBox groupBox2;
    /// <summary> 
    /// 必要なデザイナ変数です。
    /// </summary>
    private System.ComponentModel.IContainer components = null;
    /// <summary>
    /// Picks the order comment first, then model name, then serial number; its Click handler stores
    /// the choice and refills the grid.
    /// </summary>
    private System.Windows.Forms.RadioButton m_MinitypeDataMeterReadEquipmentShowMachineGenusTaxisRadioButton;
    /// <summary>
    /// Picks the order model name first, then serial number, then comment; InvalidDefaultData
    /// checks this one by default.
    /// </summary>
    private System.Windows.Forms.RadioButton m_MinitypeDataMeterReadEquipmentShowTypeNmaeTaxisRadioButton;
    /// <summary>
    /// Read-only two-column grid whose rows are rebuilt from the shared list on every refill,
    /// always in the list's current order.
    /// </summary>
    private System.Windows.Forms.DataGridView m_MinitypeDataMeterReadEquipmentShowDataGridView;
    /// <summary>
    /// Row index last handed to SelectRow that passed its guards; an index that fails them leaves
    /// this unchanged.
    /// </summary>
    private int m_iDataGridViewCurrentSelectItem = 0;
    /// <summary>
    /// This is true while the refill itself moves the grid's current cell.
    /// </summary>
    private bool m_bRefillMovesCurrentCell = false;

    /// <summary>
    /// Parameterless delegate used to re-enter the refill method on the UI thread through
    /// Control.Invoke.
    /// </summary>
    private delegate void IDelegate();

    //----------------------------------------------
    //----------------------------------------------
    //----------------------------------------------
    protected override void Dispose(bool disposing)
    {
      // The designer container is disposed only on an explicit Dispose call, not during
      // finalization; the base call runs in both cases.
      if(disposing)
      {
        if (components != null) 
        {
          components.Dispose();
        }
      }
      base.Dispose(disposing);
    }
    //----------------------------------------------
    //----------------------------------------------
    //----------------------------------------------
    #region コンポーネント デザイナで生成されたコード 
    /// <summary> 
    /// デザイナ サポートに必要なメソッドです。このメソッドの内容を 
    /// コード エディタで変更しないでください。
    /// </summary>
    private void InitializeComponent()
    {
      this.groupBox1 = new System.Windows.Forms.GroupBox();
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView = new System.Windows.Forms.DataGridView();
      this.groupBox2 = new System.Windows.Forms.GroupBox();
      this.m_MinitypeDataMeterReadEquipmentShowMachineGenusTaxisRadioButton = new System.Windows.Forms.RadioButton();
      this.m_MinitypeDataMeterReadEquipmentShowTypeNmaeTaxisRadioButton = new System.Windows.Forms.RadioButton();
      this.groupBox1.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.m_MinitypeDataMeterReadEquipmentShowDataGridView)).BeginInit();
      this.groupBox2.SuspendLayout();
      this.SuspendLayout();
      // 
      // groupBox1
      // 
      this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadEquipmentShowDataGridView);
      this.groupBox1.Controls.Add(this.groupBox2);
      this.groupBox1.Location = new System.Drawing.Point(0, -7);
      this.groupBox1.Name = "groupBox1";
      this.groupBox1.Size = new System.Drawing.Size(220, 410);
      this.groupBox1.TabIndex = 0;
      this.groupBox1.TabStop = false;
      // 
      // m_MinitypeDataMeterReadEquipmentShowDataGridView
      // 
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.AllowUserToAddRows = false;
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight;
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.Location = new System.Drawing.Point(7, 18);
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.Name = "m_MinitypeDataMeterReadEquipmentShowDataGridView";
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.RowTemplate.Height = 21;
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.Size = new System.Drawing.Size(205, 318);
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.TabIndex = 0;
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.CellEnter += new System.Windows.Forms.DataGridViewCellEventHandler(this.m_MinitypeDataMeterReadEquipmentShowDataGridView_CellEnter);
      // 
      // groupBox2
      // 
      this.groupBox2.Controls.Add(this.m_MinitypeDataMeterReadEquipmentShowMachineGenusTaxisRadioButton);
      this.groupBox2.Controls.Add(this.m_MinitypeDataMeterReadEquipmentShowTypeNmaeTaxisRadioButton);
      this.groupBox2.ForeColor = System.Drawing.SystemColors.ControlText;
      this.groupBox2.Location = new System.Drawing.Point(7, 343);
      this.groupBox2.Name = "groupBox2";
      this.groupBox2.Size = new System.Drawing.Size(200, 60);
      this.groupBox2.TabIndex = 1;
      this.groupBox2.TabStop = false;
      this.groupBox2.Text = "  ";
      // 
      // m_MinitypeDataMeterReadEquipmentShowMachineGenusTaxisRadioButton
      // 
      this.m_MinitypeDataMeterReadEquipmentShowMachineGenusTaxisRadioButton.AutoSize = true;
      this.m_MinitypeDataMeterReadEquipmentShowMachineGenusTaxisRadioButton.Location = new System.Drawing.Point(7, 39);
      this.m_MinitypeDataMeterReadEquipmentShowMachineGenusTaxisRadioButton.Name = "m_MinitypeDataMeterReadEquipmentShowMachineGenusTaxisRadioButton";
      this.m_MinitypeDataMeterReadEquipmentShowMachineGenusTaxisRadioButton.Size = new System.Drawing.Size(31, 16);
      this.m_MinitypeDataMeterReadEquipmentShowMachineGenusTaxisRadioButton.TabIndex = 1;
      this.m_MinitypeDataMeterReadEquipmentShowMachineGenusTaxisRadioButton.TabStop = true;
      this.m_MinitypeDataMeterReadEquipmentShowMachineGenusTaxisRadioButton.Text = "  ";
      this.m_MinitypeDataMeterReadEquipmentShowMachineGenusTaxisRadioButton.UseVisualStyleBackColor = true;
      this.m_MinitypeDataMeterReadEquipmentShowMachineGenusTaxisRadioButton.Click += new System.EventHandler(this.MinitypeDataMeterReadEquipmentShowMachineGenusTaxisRadioButton_Click);
      // 
      // m_MinitypeDataMeterReadEquipmentShowTypeNmaeTaxisRadioButton
      // 
      this.m_MinitypeDataMeterReadEquipmentShowTypeNmaeTaxisRadioButton.AutoSize = true;
      this.m_MinitypeDataMeterReadEquipmentShowTypeNmaeTaxisRadioButton.Location = new System.Drawing.Point(7, 19);
      this.m_MinitypeDataMeterReadEquipmentShowTypeNmaeTaxisRadioButton.Name = "m_MinitypeDataMeterReadEquipmentShowTypeNmaeTaxisRadioButton";
      this.m_MinitypeDataMeterReadEquipmentShowTypeNmaeTaxisRadioButton.Size = new System.Drawing.Size(31, 16);
      this.m_MinitypeDataMeterReadEquipmentShowTypeNmaeTaxisRadioButton.TabIndex = 0;
      this.m_MinitypeDataMeterReadEquipmentShowTypeNmaeTaxisRadioButton.TabStop = true;
      this.m_MinitypeDataMeterReadEquipmentShowTypeNmaeTaxisRadioButton.Text = "  ";
      this.m_MinitypeDataMeterReadEquipmentShowTypeNmaeTaxisRadioButton.UseVisualStyleBackColor = true;
      this.m_MinitypeDataMeterReadEquipmentShowTypeNmaeTaxisRadioButton.Click += new System.EventHandler(this.MinitypeDataMeterReadEquipmentShowTypeNmaeTaxisRadioButton_Click);
      // 
      // IEquipmentShow
      // 
      this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
      this.Controls.Add(this.groupBox1);
      this.Name = "IMinitypeDataMeterReadEquipmentShow";
      this.Size = new System.Drawing.Size(220, 404);
      this.groupBox1.ResumeLayout(false);
      ((System.ComponentModel.ISupportInitialize)(this.m_MinitypeDataMeterReadEquipmentShowDataGridView)).EndInit();
      this.groupBox2.ResumeLayout(false);
      this.groupBox2.PerformLayout();
      this.ResumeLayout(false);

    }
    #endregion
    //----------------------------------------------
    //----------------------------------------------
    //----------------------------------------------
    private ResourceManager rm = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_DataMiniRead.Res_DataMiniShow");
    /// <summary>
    /// Field initializers run before this body, so rm is ready when the grid columns and captions
    /// are built from resources.
    /// </summary>
    public IMinitypeDataMeterReadEquipmentShow()
    {
      //
      // Windows フォーム デザイナ サポートに必要です。
      //
      InitializeComponent();

      // Must follow InitializeComponent, which creates the grid that this step configures and adds
      // the two columns to.
      InvalidDataGridControl();
      // The grid has no rows yet, so this only sets the model-name ordering flags and the radio
      // buttons; it does not reach SelectRow or ParentForm.
      InvalidDefaultData();
      // The designer leaves these captions as spaces, and the resource strings replace them here.
      groupBox2.Text = rm.GetString("Res_grp2");
      m_MinitypeDataMeterReadEquipmentShowTypeNmaeTaxisRadioButton.Text = rm.GetString("Res_rdoKishyu");
      m_MinitypeDataMeterReadEquipmentShowMachineGenusTaxisRadioButton.Text = rm.GetString("Res_rdoKishyuComment");
    }
    //----------------------------------------------
    //----------------------------------------------
    //----------------------------------------------
    private void InvalidDataGridControl()
    {
      // A fixed header height and a row height of 45, together with wrapping, leave room for the
      // two-line model and serial text; rows do not auto-size.
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.MultiSelect = false;
      // A single full-row selection keeps one current entry, matching the single selection struct
      // that SelectRow fills.
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.ColumnHeadersHeight = 45;
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.RowTemplate.Height = 45;
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.AllowUserToDeleteRows = false;
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.RowHeadersVisible = false;
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.BackgroundColor = System.Drawing.SystemColors.ActiveCaptionText;
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None;
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.True;

      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight;

      // The column 0 header puts the serial label on a second line in parentheses, matching the
      // cell text built in the refill; Columns[0] and Columns[1] below rely on these two Add calls
      // being the only ones.
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.Columns.Add("Column1", rm.GetString("Res_strKishyu") + "\r" + "(" + rm.GetString("Res_strSerialNo")   + ")");
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.Columns.Add("Column2", rm.GetString("Res_strKishyuComment"));
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.Columns[0].Width = 95;
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.Columns[1].Width = 110;

      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.Columns[0].ReadOnly = true;
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.Columns[1].ReadOnly = true;

      // Sorting by header click is disabled because row i must stay equal to list index i for
      // SelectRow and for the selection restore.
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.Columns[0].SortMode = DataGridViewColumnSortMode.NotSortable;
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.Columns[1].SortMode = DataGridViewColumnSortMode.NotSortable;

      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.Columns[0].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
      this.m_MinitypeDataMeterReadEquipmentShowDataGridView.Columns[1].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
    }
    //----------------------------------------------
    //----------------------------------------------
    //----------------------------------------------
    private void InvalidDefaultData()
    {
      // Resets the shared ordering to model name first; the next refill applies it through
      // MachineGenusTaxis.
      MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentTaxisStruct.m_bEquipmentTypeNmaeTaxis      = true;
      MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentTaxisStruct.m_bEquipmentMachineGenusTaxis      = false;
      // Only when rows exist is row 0 marked and pushed as the selection, and that step calls into
      // the parent MainWindow.
      if(this.m_MinitypeDataMeterReadEquipmentShowDataGridView.Rows.Count > 0)
      {
        this.m_MinitypeDataMeterReadEquipmentShowDataGridView.Rows[0].Cells[0].Selected = true;
        SelectRow(0);
      }

      // Setting Checked in code does not raise the Click handlers, so no refill happens as a side
      // effect.
      m_MinitypeDataMeterReadEquipmentShowTypeNmaeTaxisRadioButton.Checked = true;
      m_MinitypeDataMeterReadEquipmentShowMachineGenusTaxisRadioButton.Checked = false;
    }
    //----------------------------------------------
    //----------------------------------------------
    //----------------------------------------------
    public void AddMinitypeDataMeterNewsDataToDataGridViewContorl()
    {
      //デリゲートの作成
      if (!this.InvokeRequired)
      {
        //機種コメントのデータを分析して再実行
        MachineGenusTaxis();

        // MachineGenusTaxis has just sorted the shared list in place, so clearing and reinserting
        // the rows in that order keeps row i paired with list entry i.
        this.m_MinitypeDataMeterReadEquipmentShowDataGridView.Rows.Clear();
        MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct newsdata = new MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct();

        // On an empty list the grid stays empty, and the else branch blanks the stored selection.
        if (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct.Count > 0)
        {
          // Inserting rows can move the current cell and raise CellEnter; the flag makes the
          // handler ignore those events, so no half-built row is pushed as a selection.
          m_bRefillMovesCurrentCell = true;
          for (int i = 0; i < MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct.Count; i++)
          {
            newsdata = (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct)MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct[i];
            // The cell text is the model name, a line break, then the serial in parentheses; for
            // example, model AB with serial 12 shows AB with (12) on the next line.
            this.m_MinitypeDataMeterReadEquipmentShowDataGridView.Rows.Insert(i, newsdata.m_strEquipmentModelName + "\r\n" + "(" + newsdata.m_strEquipmentSerialNumber + ")"
              ,                                                                newsdata.m_strEquipmentMachineGenusComment
              );
          }
          m_bRefillMovesCurrentCell = false;

          //click 事件引起的数据信息显示
          if (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectModeName.Length > 0
            && MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber.Length > 0)
          {
            // Restores the earlier selection by finding the entry whose model name and serial both
            // match the stored ones, with CompareTo returning 0 as the match test.
            for (int i = 0; i < MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct.Count; i++)
            {
              newsdata = new MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct();
              newsdata = (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct)MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct[i];
              if (0 == newsdata.m_strEquipmentModelName.CompareTo(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectModeName) &&
                0 == newsdata.m_strEquipmentSerialNumber.CompareTo(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber)
                )
              {
                m_bRefillMovesCurrentCell = true;
                // Moving the current cell raises CellEnter, so the flag is set around it;
                // SelectRow is then called directly with the found index.
                this.m_MinitypeDataMeterReadEquipmentShowDataGridView.CurrentCell = this.m_MinitypeDataMeterReadEquipmentShowDataGridView.Rows[i].Cells[0];
                m_bRefillMovesCurrentCell = false;
                SelectRow(i);

                // The visibility update happens here because the return below skips the one at the
                // end of the method.
                if (this.Visible)
                {
                  ((Daltedor.MainWindow)this.ParentForm).MinitypeDataMeterReadWindowVisibleSeting();
                }
                return;
              }
            }
          }

          // When there is no stored selection, or no entry matched it, the first row becomes the
          // selection.
          SelectRow(0);
        }
        else
        {
          // With an empty list the selection struct is blanked, so later refills find no model and
          // serial to restore.
          MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectModeName = "";
          MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber = "";
          MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectMachineGenusComment = "";
        }

        // Only a visible panel tells the parent MainWindow to update its window visibility; both
        // the empty-list path and the no-match path end here.
        if (this.Visible)
        {
          ((Daltedor.MainWindow)this.ParentForm).MinitypeDataMeterReadWindowVisibleSeting();
        }
        return;
      }
      else
      {
        // When called from another thread, the method runs itself again on the UI thread, and
        // Invoke blocks the caller until that run finishes.
        IDelegate del = new IDelegate(AddMinitypeDataMeterNewsDataToDataGridViewContorl);
        Invoke(del);
        return;
      }
    }
    //----------------------------------------------
    //----------------------------------------------
    //----------------------------------------------
    public void SelectRow(int row)
    {
      // Returns without changes when the grid is empty or the index is past the end of the list;
      // for example, row 3 with a three-entry list is ignored.
      if (this.m_MinitypeDataMeterReadEquipmentShowDataGridView.RowCount <= 0 || row >= MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct.Count)
      {
        return;
      }

      // Reads the entry at the same index as the grid row, which relies on the refill having
      // inserted the rows in list order.
      MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct strMinitypeDataMeterReadEquipment = (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct)MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct[row];

      // Copies the model name, serial and comment into the shared selection struct, which the next
      // refill uses to find and restore this row.
      MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectModeName  = strMinitypeDataMeterReadEquipment.m_strEquipmentModelName;
      MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber = strMinitypeDataMeterReadEquipment.m_strEquipmentSerialNumber;
      MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectMachineGenusComment = strMinitypeDataMeterReadEquipment.m_strEquipmentMachineGenusComment;

      // The shared read option flag decides which of the two detail windows the parent MainWindow
      // fills from the new selection.
      if (false == IsDesignateSavaMethod())
      {
        //GProfile
        ((Daltedor.MainWindow)this.ParentForm).SetMinitypeDataMeterReadShowDataInfoWnd();
      }
      else
      {
        //rawfile
        ((Daltedor.MainWindow)this.ParentForm).SetMinitypeDataMeterReadShow2DataInfoWnd();
      }

      // Stored last, so it changes only after the selection and the detail window have been
      // updated.
      m_iDataGridViewCurrentSelectItem = row;
    }
    //----------------------------------------------
    //----------------------------------------------
    //----------------------------------------------
    private void m_MinitypeDataMeterReadEquipmentShowDataGridView_CellEnter(object sender, System.Windows.Forms.DataGridViewCellEventArgs e)
    {
      // While the panel is hidden, or while the refill moves the current cell, cell changes are
      // not pushed to the main window.
      if (false == this.Visible || m_bRefillMovesCurrentCell)
      {
        // When the panel is hidden or a refill is in progress, the event is dropped without
        // touching the selection.
        return;
      }

      // Negative indexes and indexes past the last row are filtered out before SelectRow is
      // called.
      if (e.RowIndex > -1 && e.RowIndex < this.m_MinitypeDataMeterReadEquipmentShowDataGridView.RowCount)
      {
        SelectRow(e.RowIndex);
      }
      return;
    }
    //----------------------------------------------
    //----------------------------------------------
    //----------------------------------------------
    public bool IsHaveEquipmentNewsShow()
    {
      // True whenever the shared list holds at least one entry, whether or not the grid has been
      // refilled since.
      if (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct.Count > 0)
      {
        return true;
      }
      return false;
    }
    //----------------------------------------------
    //----------------------------------------------
    //----------------------------------------------
    public bool IsDesignateSavaMethod()
    {
      // Returns the shared read option flag; SelectRow uses it to choose between the two detail
      // windows.
      return DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsDesignatePaperFileNameAndFileName;
    }
    //----------------------------------------------
    //----------------------------------------------
    //----------------------------------------------
    private void MinitypeDataMeterReadEquipmentShowTypeNmaeTaxisRadioButton_Click(object sender, System.EventArgs e)
    {
      // Stores this button's state as the model-name ordering and clears the comment ordering,
      // then refills so the new order shows at once.
      MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentTaxisStruct.m_bEquipmentTypeNmaeTaxis = this.m_MinitypeDataMeterReadEquipmentShowTypeNmaeTaxisRadioButton.Checked;
      MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentTaxisStruct.m_bEquipmentMachineGenusTaxis = false;
      AddMinitypeDataMeterNewsDataToDataGridViewContorl();
    }
    //----------------------------------------------
    //----------------------------------------------
    //----------------------------------------------
    private void MinitypeDataMeterReadEquipmentShowMachineGenusTaxisRadioButton_Click(object sender, System.EventArgs e)
    {
      // Mirrors the other handler: comment ordering on, model-name ordering off, then a refill
      // that re-sorts and restores the stored selection by model name and serial.
      MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentTaxisStruct.m_bEquipmentMachineGenusTaxis = this.m_MinitypeDataMeterReadEquipmentShowMachineGenusTaxisRadioButton.Checked;
      MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentTaxisStruct.m_bEquipmentTypeNmaeTaxis = false;
      AddMinitypeDataMeterNewsDataToDataGridViewContorl();
    }
    //----------------------------------------------
    //----------------------------------------------
    //----------------------------------------------
    private void MachineGenusTaxis()
    {
      // An empty list is left alone; with one entry the outer loop below runs zero times.
      if (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct.Count < 1)
      {
        return;
      }


      MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct minitypeDataMeterReadEquipmentConnectRearDataStruct;
      MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct minitypeDataMeterReadEquipmentConnectFrontDataStruct;

      // When the model-name flag is false, including when both flags are false, the comment-first
      // ordering in the else branch is used.
      if (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentTaxisStruct.m_bEquipmentTypeNmaeTaxis)
      {
        // Exchange sort: each position Col is compared with every later position Row and swapped
        // when out of order, so after pass Col the smallest remaining entry sits at Col.
        for (int Col = 0; Col < MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct.Count - 1; Col++)
        {
          for (int Row = Col + 1; Row < MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct.Count; Row++)
          {
            minitypeDataMeterReadEquipmentConnectRearDataStruct = new MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct();
            // Both entries are read from the list again on every inner step, so after a swap the
            // new entry at Col is the one compared next.
            minitypeDataMeterReadEquipmentConnectRearDataStruct = (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct)MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct[Col];

            minitypeDataMeterReadEquipmentConnectFrontDataStruct = new MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct();
            minitypeDataMeterReadEquipmentConnectFrontDataStruct = (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct)MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct[Row];
            // The key order is model name, then serial number, then comment, each compared with
            // String.CompareTo. With model names B, A, C, pass 0 swaps B and A to give A, B, C and
            // keeps A ahead of C; pass 1 keeps B ahead of C.
            if (minitypeDataMeterReadEquipmentConnectRearDataStruct.m_strEquipmentModelName.CompareTo(minitypeDataMeterReadEquipmentConnectFrontDataStruct.m_strEquipmentModelName) > 0)
            {
              MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct[Col] = minitypeDataMeterReadEquipmentConnectFrontDataStruct;
              MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct[Row] = minitypeDataMeterReadEquipmentConnectRearDataStruct;
              // After a swap, continue moves on to the next Row; entries with equal keys are never
              // swapped.
              continue;
            }
            else if (minitypeDataMeterReadEquipmentConnectRearDataStruct.m_strEquipmentModelName.CompareTo(minitypeDataMeterReadEquipmentConnectFrontDataStruct.m_strEquipmentModelName) == 0)
            {
              // When the model names are equal, the serial number decides.
              if (minitypeDataMeterReadEquipmentConnectRearDataStruct.m_strEquipmentSerialNumber.CompareTo(minitypeDataMeterReadEquipmentConnectFrontDataStruct.m_strEquipmentSerialNumber) > 0)
              {
                MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct[Col] = minitypeDataMeterReadEquipmentConnectFrontDataStruct;
                MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct[Row] = minitypeDataMeterReadEquipmentConnectRearDataStruct;
                continue;
              }
              else if (minitypeDataMeterReadEquipmentConnectRearDataStruct.m_strEquipmentSerialNumber.CompareTo(minitypeDataMeterReadEquipmentConnectFrontDataStruct.m_strEquipmentSerialNumber) == 0)
              {
                // When model and serial are equal, the comment decides; if that is equal too, the
                // pair keeps its order.
                if (minitypeDataMeterReadEquipmentConnectRearDataStruct.m_strEquipmentMachineGenusComment.CompareTo(minitypeDataMeterReadEquipmentConnectFrontDataStruct.m_strEquipmentMachineGenusComment) > 0)
                {
                  MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct[Col] = minitypeDataMeterReadEquipmentConnectFrontDataStruct;
                  MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct[Row] = minitypeDataMeterReadEquipmentConnectRearDataStruct;
                  continue;
                }
              }
            }
          }
        }
      }
      else
      {
        // The same exchange sort, with the key order comment, then model name, then serial number.
        for (int Col = 0; Col < MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct.Count - 1; Col++)
        {
          for (int Row = Col + 1; Row < MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct.Count; Row++)
          {
            minitypeDataMeterReadEquipmentConnectRearDataStruct = new MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct();
            minitypeDataMeterReadEquipmentConnectRearDataStruct = (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct)MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct[Col];

            minitypeDataMeterReadEquipmentConnectFrontDataStruct = new MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct();
            minitypeDataMeterReadEquipmentConnectFrontDataStruct = (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct)MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct[Row];
            // For example, entries with model A and comment b, and model B and comment a, are
            // swapped, so comment a comes first even though its model name sorts later.
            if (minitypeDataMeterReadEquipmentConnectRearDataStruct.m_strEquipmentMachineGenusComment.CompareTo(minitypeDataMeterReadEquipmentConnectFrontDataStruct.m_strEquipmentMachineGenusComment) > 0 )
            {
              MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct[Col] = minitypeDataMeterReadEquipmentConnectFrontDataStruct;
              MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct[Row] = minitypeDataMeterReadEquipmentConnectRearDataStruct;
              continue;
            }
            else if (minitypeDataMeterReadEquipmentConnectRearDataStruct.m_strEquipmentMachineGenusComment.CompareTo(minitypeDataMeterReadEquipmentConnectFrontDataStruct.m_strEquipmentMachineGenusComment) == 0)
            {
              // When the comments are equal, the model name and then the serial decide.
              if (minitypeDataMeterReadEquipmentConnectRearDataStruct.m_strEquipmentModelName.CompareTo(minitypeDataMeterReadEquipmentConnectFrontDataStruct.m_strEquipmentModelName) > 0)
              {
                MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct[Col] = minitypeDataMeterReadEquipmentConnectFrontDataStruct;
                MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct[Row] = minitypeDataMeterReadEquipmentConnectRearDataStruct;
                continue;
              }
              else if (minitypeDataMeterReadEquipmentConnectRearDataStruct.m_strEquipmentModelName.CompareTo(minitypeDataMeterReadEquipmentConnectFrontDataStruct.m_strEquipmentModelName) == 0)
              {
                if (minitypeDataMeterReadEquipmentConnectRearDataStruct.m_strEquipmentSerialNumber.CompareTo(minitypeDataMeterReadEquipmentConnectFrontDataStruct.m_strEquipmentSerialNumber) > 0)
                {
                  MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct[Col] = minitypeDataMeterReadEquipmentConnectFrontDataStruct;
                  MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct[Row] = minitypeDataMeterReadEquipmentConnectRearDataStruct;
                  continue;
                }
              }
            }
          }
        }
      }
      return;
    }
    //----------------------------------------------
    //----------------------------------------------
    //----------------------------------------------
    public int SelectEndWindow()
    {
      // Returns 2 when the shared state flag is set and 1 otherwise; the caller interprets the two
      // codes.
      if (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataAll)
      {
        return 2;
      }
      else
      {
        return 1;
      }
    }

    public void m_MinitypeDataMeterReadEquipmentShowUpdateView()
    {
      // Resets the ordering flags and radio buttons to model name without refilling, so the grid
      // keeps its current order; if rows exist, row 0 becomes the selection.
      InvalidDefaultData();
    }

    public void UpdateMinitypeDataMeterInfo(string strModeName, string strSerial, string strMachineGenusComment)
    {
      // Finds the first entry whose serial and model name both equal the arguments, using the ==
      // operator, which compares strings ordinally.
      for (int i = 0; i < MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct.Count; i++)
      {
        MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct newsdata = new MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct();
        newsdata = (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct)MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct[i];
        if (newsdata.m_strEquipmentSerialNumber == strSerial && newsdata.m_strEquipmentModelName == strModeName)
        {
          // Only the comment changes; the model name and serial stay as the key that identifies
          // the entry.
          newsdata.m_strEquipmentMachineGenusComment = strMachineGenusComment;
          // The edited entry is stored back at index i, so the list holds the new comment.
          MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct[i] = newsdata;
          // Stops at the first match; if several entries share the same model and serial, only the
          // first one is updated.
          break;
        }
      }
      // Refills in every case, even when nothing matched; under comment ordering the edited entry
      // may move, and the stored selection is restored by model name and serial.
      AddMinitypeDataMeterNewsDataToDataGridViewContorl();

    }
  }
}
