using System;
using System.ComponentModel;
using System.Drawing;
using System.Resources;
using System.Text;
using System.Windows.Forms;
using DataStructFile;
using ReadOrWriteXmlFile;
using Daltedor;
using Brilavel.LR5000Utility;

namespace Daltedor
{
    public partial class IMinitypeDataMeterSetEquipmentShow : UserControl
    {
        public bool m_bIsTure;
        /// <summary>
        /// Grid row index of the last selection this control accepted, with -1 before any. Click
        /// and key handlers return early when the new row equals it, and a refused change
        /// re-highlights the row it names. The grid refill updates it when it finds the stored
        /// device again.
        /// </summary>
        public int m_iDataGridViewCurrentSelectItem = -1;
        /// <summary>
        /// Resource manager fetched once per instance from ResClass. Every caption and both column
        /// headers below are looked up from it by key, so changing the displayed text means editing
        /// the resources, not this class.
        /// </summary>
        ResourceManager resoManger = ResClass.GetResourceManager("JalvoZa.Res_MiniMachine.Res_IMDMSEquipmentShow");

        public IMinitypeDataMeterSetEquipmentShow()
        {
            // Creates the designer controls; every later step works on them, so this call must
            // come first.
            InitializeComponent();
            // Adds the columns named "Column1" and "Column2". The refill code and the selection
            // handlers look cells up by these names, so the columns must exist before any row is
            // added.
            InvalidDataGridControl();
            ViewControlText();
            // Resets the shared static sort flags and the stored selection. Any new instance of
            // this control therefore clears a selection that another instance made.
            InvalidDefaultData();
        }

        /// <summary>
        /// 文本变化的时候
        /// </summary>
        private void ViewControlText()
        {
            // The check box that switches the not-connected devices into view takes its caption
            // from Res_chk1.
            m_MinitypeDataMeterSetShowNoConnectwEquipmentRadioButton.Text = resoManger.GetString("Res_chk1");
            groupBox2.Text = resoManger.GetString("Res_grp1");
            // Two resource strings are joined with CRLF so the label shows them on two lines
            // inside its 26-pixel-high area.
            label1.Text = resoManger.GetString("Res_lbl1") + "\r\n" + resoManger.GetString("Res_lbl2");
            m_MinitypeDataMeterSetEquipmentShowTypeNmaeTaxisRadioButton.Text = resoManger.GetString("Res_rdo1");
            m_MinitypeDataMeterSetEquipmentShowMachineGenusTaxisRadioButton.Text = resoManger.GetString("Res_rdo2");
        }

        private void MinitypeDataMeterSetEquipmentShow_Load(object sender, EventArgs e)
        {
        }
        /// <summary>
        /// 初始化控件
        /// </summary>
        private void InvalidDataGridControl()
        {
            // The designer set the header height mode to AutoSize, and under that mode the fixed
            // height set below would not apply. Switching to DisableResizing lets the 45-pixel
            // header height take effect.
            m_MinitypeDataMeterSetShowEquipmentDataGridView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            // One whole row at a time is selected. The key handler finds the new choice by
            // scanning for the first selected row, and the other methods select by setting
            // Rows[i].Selected.
            m_MinitypeDataMeterSetShowEquipmentDataGridView.MultiSelect = false;
            m_MinitypeDataMeterSetShowEquipmentDataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            //头的高度
            m_MinitypeDataMeterSetShowEquipmentDataGridView.ColumnHeadersHeight = 45;
            //行的高度
            m_MinitypeDataMeterSetShowEquipmentDataGridView.RowTemplate.Height = 45;

            //添加数据是不允许增加行
            m_MinitypeDataMeterSetShowEquipmentDataGridView.AllowUserToAddRows = false;
            //是否允许删除行
            m_MinitypeDataMeterSetShowEquipmentDataGridView.AllowUserToDeleteRows = false;
            // No row headers are shown, so the two data columns can share the grid's width between
            // them.
            m_MinitypeDataMeterSetShowEquipmentDataGridView.RowHeadersVisible = false;
            m_MinitypeDataMeterSetShowEquipmentDataGridView.BackgroundColor = SystemColors.ButtonHighlight;
            // Rows keep the fixed 45-pixel template height rather than growing to fit their
            // content.
            m_MinitypeDataMeterSetShowEquipmentDataGridView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None;
            // Wrapping lets the CRLF inside each Column1 value show the model and the serial
            // number on two lines within a row.
            m_MinitypeDataMeterSetShowEquipmentDataGridView.DefaultCellStyle.WrapMode = DataGridViewTriState.True;
            // The column names given here are the keys the rest of the class uses to read cells;
            // the header text is two resource strings joined by a carriage return.
            m_MinitypeDataMeterSetShowEquipmentDataGridView.Columns.Add("Column1", (resoManger.GetString("Res_dgvHtxt1") + "\r" + resoManger.GetString("Res_dgvHtxt")));
            m_MinitypeDataMeterSetShowEquipmentDataGridView.Columns.Add("Column2", resoManger.GetString("Res_dgvHtxt2"));
            m_MinitypeDataMeterSetShowEquipmentDataGridView.Columns[0].Width = 95;
            m_MinitypeDataMeterSetShowEquipmentDataGridView.Columns[1].Width = 110;
            // Both columns are read-only; cell text is only ever written by the refill code.
            m_MinitypeDataMeterSetShowEquipmentDataGridView.Columns[0].ReadOnly = true;
            m_MinitypeDataMeterSetShowEquipmentDataGridView.Columns[1].ReadOnly = true;
            // Header clicks never sort the grid. Row order must stay equal to the order of the
            // show list, because selection code uses one index for both.
            m_MinitypeDataMeterSetShowEquipmentDataGridView.Columns[0].SortMode = DataGridViewColumnSortMode.NotSortable;
            m_MinitypeDataMeterSetShowEquipmentDataGridView.Columns[1].SortMode = DataGridViewColumnSortMode.NotSortable;
            // In Fill mode the two columns split the grid's width between them, with the widths
            // above as their starting sizes.
            m_MinitypeDataMeterSetShowEquipmentDataGridView.Columns[0].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            m_MinitypeDataMeterSetShowEquipmentDataGridView.Columns[1].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
        }
        /// <summary>
        ///第一加载显示此窗体列表的时候的
        /// </summary>
        private void InvalidDefaultData()
        {
            // The name sort is on by default and the group sort is off, and not-connected devices
            // are hidden except for the selected one.
            DataStruct.MinitypeDataMeterSetShowEquipmentTaxisStruct.m_bEquipmentTypeNmaeTaxis = true;
            DataStruct.MinitypeDataMeterSetShowEquipmentTaxisStruct.m_bEquipmentMachineGenusTaxis = false;
            DataStruct.MinitypeDataMeterSetShowEquipmentTaxisStruct.m_bShowNoConnectwEquipment = false;
            // Empty strings mean "nothing selected". Other code tests for this with Length > 0 or
            // Length > 1 before using the stored selection.
            DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName = "";
            DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber = "";
            DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectMachineGenusComment = "";
            // The controls are set to match the flags just written. Setting Checked from code
            // raises no Click event, and the check box is already unchecked so its CheckedChanged
            // does not fire either; the flags above are what take effect.
            m_MinitypeDataMeterSetEquipmentShowTypeNmaeTaxisRadioButton.Checked = true;
            m_MinitypeDataMeterSetEquipmentShowMachineGenusTaxisRadioButton.Checked = false;
            m_MinitypeDataMeterSetShowNoConnectwEquipmentRadioButton.Checked = false;
        }
        /// <summary>
        /// (将当前数据显示在数据网格控件里)
        /// </summary>
        public void AddMinitypeDataMeterNewsDataToDataGridViewContorl()
        {
            //排序
            MachineGenusTaxis();
            // The show list has just been sorted in place (see MachineGenusTaxis). Clearing and
            // refilling the grid keeps row i matched to show-list index i, which the reselection
            // loop below and ShowConnectionMinitypeDataMenterEquipmentSeting rely on.
            m_MinitypeDataMeterSetShowEquipmentDataGridView.Rows.Clear();
            DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct newMinitypeDataMeterSetEquipmentConnect;
            for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Count; i++)
            {
                newMinitypeDataMeterSetEquipmentConnect = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();

                // Elements of the show list are MinitypeDataMeterSetEquipmentConnectDataStruct
                // records and are cast out of the untyped ArrayList.
                newMinitypeDataMeterSetEquipmentConnect = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[i];

                // Row 0 is added and every later row is inserted at index i. Rows arrive in order,
                // so inserting at i puts each row at the end, the same as adding it.
                if (i == 0)
                {
                    // The Column1 text is the model name, CRLF, then the serial number in
                    // parentheses. For model "AB" and serial "123" the cell holds "AB\r\n(123)".
                    // The selection handlers take these two values back out of that format, so the
                    // format and the parsing must change together.
                    m_MinitypeDataMeterSetShowEquipmentDataGridView.Rows.Add(new object[] { newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName + "\r\n(" + newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentSerialNumber + ")", newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentMachineGenusComment });
                }
                else
                {
                    m_MinitypeDataMeterSetShowEquipmentDataGridView.Rows.Insert(i, new object[] { newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName + "\r\n(" + newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentSerialNumber + ")", newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentMachineGenusComment });
                }
            }
            // When a device is selected, its row is found again after the refill by comparing
            // model name and serial number. If no entry matches, neither the highlight nor
            // m_iDataGridViewCurrentSelectItem is set here.
            if (DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.Length > 0)
            {
                for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Count; i++)
                {
                    newMinitypeDataMeterSetEquipmentConnect = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                    newMinitypeDataMeterSetEquipmentConnect = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[i];
                    if (newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName.CompareTo(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName) == 0 && newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentSerialNumber.CompareTo(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber) == 0)
                    {
                        // Index i can select the grid row directly because the rows were just
                        // written in show-list order.
                        m_MinitypeDataMeterSetShowEquipmentDataGridView.Rows[i].Selected = true;
                        m_iDataGridViewCurrentSelectItem = i;
                        // The stored group comment is refreshed from the list entry, so it follows
                        // any change to that entry's comment since it was selected.
                        DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectMachineGenusComment = newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentMachineGenusComment;
                    }
                }
            }
        }

        /// <summary>
        /// 将最新的数据加入，数据结构中
        /// </summary>
        private delegate void IAddate();//创建委托
        /// <summary>
        /// Merges the devices in m_ArrayListMinitypeDataMeterSetConnectToComputerData into the
        /// connected list, then rebuilds the show list and the grid.
        /// </summary>
        public void AddDataToStructArray()
        {
            // The work touches the grid, so it runs only on the thread that owns the control.
            // Other threads take the else branch, which calls this same method again through
            // Invoke.
            if (!this.InvokeRequired)
            {
                // The XML reader runs with true before the merge. Everything below works on the
                // DataStruct ArrayLists.
                ReadWriteXml.ReadMinitypeDataMenterSetXmlFile(true);
                DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct newMinitypeDataMeterSetEquipmentConnect;
                DataStruct.MinitypeDataMeterSetConnectToComputerDataStruct newMinitypeDataMeterSetConnectToComputerData;

                bool bIsOnlyOneAdd = false;
                // Each incoming entry carries a model name, a serial number and a group comment.
                // The flag records whether a record for that model and serial already exists in
                // either list.
                for (int g = 0; g < DataStruct.m_ArrayListMinitypeDataMeterSetConnectToComputerData.Count; g++)
                {
                    // The flag is reset for each incoming entry, so one match never carries over
                    // to the next device.
                    bIsOnlyOneAdd = false;
                    newMinitypeDataMeterSetConnectToComputerData = new DataStruct.MinitypeDataMeterSetConnectToComputerDataStruct();
                    newMinitypeDataMeterSetConnectToComputerData = (DataStruct.MinitypeDataMeterSetConnectToComputerDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetConnectToComputerData[g];
                    //首先在连接列表里寻找
                    for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.Count; i++)
                    {
                        newMinitypeDataMeterSetEquipmentConnect = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                        newMinitypeDataMeterSetEquipmentConnect = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct[i];
                        // Devices match when both the model name and the serial number compare
                        // equal; either value alone is not used as a key.
                        if (newMinitypeDataMeterSetConnectToComputerData.m_strModelName.CompareTo(newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName) == 0 && newMinitypeDataMeterSetConnectToComputerData.m_strSerialNumber.CompareTo(newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentSerialNumber) == 0)
                        {
                            // The device already has a connected record, so no new record is made
                            // for it.
                            bIsOnlyOneAdd = true;
                        }
                    }
                    //然后未连接的列表里面寻找
                    for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.Count; i++)
                    {
                        newMinitypeDataMeterSetEquipmentConnect = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                        newMinitypeDataMeterSetEquipmentConnect = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct[i];
                        // The device is known from the not-connected list. Its existing record,
                        // with all of its settings, is moved into the connected list rather than
                        // being replaced by a new one.
                        if (newMinitypeDataMeterSetConnectToComputerData.m_strModelName.CompareTo(newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName) == 0 && newMinitypeDataMeterSetConnectToComputerData.m_strSerialNumber.CompareTo(newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentSerialNumber) == 0)
                        {
                            DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.Add(newMinitypeDataMeterSetEquipmentConnect);
                            DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.RemoveAt(i);
                            bIsOnlyOneAdd = true;
                        }
                    }
                    // The device is in neither list. It gets a new record built from the incoming
                    // model, serial and group comment.
                    if (!bIsOnlyOneAdd)
                    {
                        newMinitypeDataMeterSetEquipmentConnect = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                        newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName = newMinitypeDataMeterSetConnectToComputerData.m_strModelName;
                        newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentSerialNumber = newMinitypeDataMeterSetConnectToComputerData.m_strSerialNumber;
                        newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentMachineGenusComment = newMinitypeDataMeterSetConnectToComputerData.m_strMachineGenusComment;
                        // All other settings start at fixed values: most integer selections are
                        // -1, several channel-one values are 0, the text fields are empty, and the
                        // flags are false.
                        newMinitypeDataMeterSetEquipmentConnect.m_iSaveElectricPowerSet = -1;
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHOneRemark = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHTwoRemark = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_iCHOneCHUser = 0;
                        newMinitypeDataMeterSetEquipmentConnect.m_iCHOneMeterageArea = 0;
                        newMinitypeDataMeterSetEquipmentConnect.m_iCHOneWorryUnnecessarily = 0;
                        newMinitypeDataMeterSetEquipmentConnect.m_iCHOneWarmUpTime = 0;
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHOneScalingA = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHOneScalingB = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHOneScalingUnit = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHOneUpperLimitValue = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHOneLowerLimitValue = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_iCHOneAlarmInput = -1;
                        newMinitypeDataMeterSetEquipmentConnect.m_iCHTwoCHUser = -1;
                        newMinitypeDataMeterSetEquipmentConnect.m_iCHTwoMeterageArea = -1;
                        newMinitypeDataMeterSetEquipmentConnect.m_iCHTwoWorryUnnecessarily = -10;
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHTwoScalingA = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHTwoScalingB = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHTwoScalingUnit = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHTwoUpperLimitValue = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHTwoLowerLimitValue = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_iCHTwoAlarmInput = -1;
                        newMinitypeDataMeterSetEquipmentConnect.m_strRegisterInterval = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_iRegisterStartMethod = -1;
                        newMinitypeDataMeterSetEquipmentConnect.m_strRegisterStartTime = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_iRegisterStopMethod = -1;
                        newMinitypeDataMeterSetEquipmentConnect.m_strRegisterStopTime = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_bPrecontractTimeData = false;

                        newMinitypeDataMeterSetEquipmentConnect.m_iRegisterMode = -1;
                        newMinitypeDataMeterSetEquipmentConnect.m_bCHOneIsUsrScaling = false;
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHOneOriginalDataA = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHOneOriginalDataB = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHOneScalingResultA = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHOneScalingResultB = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHOneAssistantUnit = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHOneLetterColumns = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_bCHOneRadixPointPlace = false;
                        newMinitypeDataMeterSetEquipmentConnect.m_iCHOneRadixPointPlace = -1;
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHOneOriginalData = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHOneScalingResult = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_bIsUserTransformColOne = false;


                        newMinitypeDataMeterSetEquipmentConnect.m_bCHTwoIsUsrScaling = false;
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHTwoOriginalDataA = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHTwoOriginalDataB = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHTwoScalingResultA = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHTwoScalingResultB = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHTwoAssistantUnit = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHTwoLetterColumns = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_bCHTwoRadixPointPlace = false;
                        newMinitypeDataMeterSetEquipmentConnect.m_iCHTwoRadixPointPlace = -1;
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHTwoOriginalData = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_strCHTwoScalingResult = "";
                        newMinitypeDataMeterSetEquipmentConnect.m_bIsUserTransformColTwo = false;

                        // The new record goes at the end of the connected list; MachineGenusTaxis
                        // later puts the displayed order right.
                        DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.Add(newMinitypeDataMeterSetEquipmentConnect);

                    }
                }
                // After the merge the show list and the grid are rebuilt, so newly reported
                // devices appear at once.
                AddDataToShowStructArray();
            }
            else
            {
                // Invoke blocks the calling thread until the UI thread has run the method.
                IAddate Iadd = new IAddate(AddDataToStructArray);
                this.Invoke(Iadd);
                Iadd = null;
                
            }
        }
        /// <summary>
        /// 将最新的数据加入，数据结构中
        /// </summary>
        public void AddDataToShowStructArray()
        {
            // The show list is rebuilt from scratch: first every connected record, then
            // not-connected records according to the show flag.
            DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Clear();
            DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct newMinitypeDataMeterSetEquipmentConnect;

            for (int g = 0; g < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.Count; g++)
            {
                newMinitypeDataMeterSetEquipmentConnect = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                newMinitypeDataMeterSetEquipmentConnect = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct[g];
                // Connected records are added in their stored order; the grid refill sorts them
                // afterwards.
                DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Add(newMinitypeDataMeterSetEquipmentConnect);
            }
            //排序
            if (DataStruct.MinitypeDataMeterSetShowEquipmentTaxisStruct.m_bShowNoConnectwEquipment)
            {
                for (int g = 0; g < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.Count; g++)
                {
                    newMinitypeDataMeterSetEquipmentConnect = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                    newMinitypeDataMeterSetEquipmentConnect = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct[g];
                    DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Add(newMinitypeDataMeterSetEquipmentConnect);
                }
            }
            else
            {
                for (int g = 0; g < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.Count; g++)
                {
                    newMinitypeDataMeterSetEquipmentConnect = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                    newMinitypeDataMeterSetEquipmentConnect = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct[g];
                    // When the not-connected view is off, only a not-connected record whose model
                    // and serial equal the stored selection is considered. This keeps the selected
                    // device listed after it has moved to the not-connected list.
                    if (newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName.CompareTo(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName) == 0 && newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentSerialNumber.CompareTo(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber) == 0)
                    {
                            if (DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.Count > 0)
                            {
                                for (int j = 0; j < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.Count; j++)
                                {
                                    DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct shownewMinitypeDataMeterNews = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                                    shownewMinitypeDataMeterNews = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct[j];
                                    // The selected device is in both lists. It is taken out of the
                                    // not-connected list, and g is stepped back so the record that
                                    // slides into index g is still visited.
                                    if (newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName.CompareTo(shownewMinitypeDataMeterNews.m_strEquipmentModelName) == 0 && newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentSerialNumber.CompareTo(shownewMinitypeDataMeterNews.m_strEquipmentSerialNumber) == 0)
                                    {
                                        DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.RemoveAt(g);
                                        g--;
                                    }
                                    else
                                    {
                                        DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Add(newMinitypeDataMeterSetEquipmentConnect);
                                    }
                                }
                            }
                            else
                            {
                                // With no connected records at all, the selected not-connected
                                // record is added once.
                                DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Add(newMinitypeDataMeterSetEquipmentConnect);
                            }
                      }
                }
            }
            // Whatever path ran above, the grid is sorted, refilled and reselected from the new
            // show list.
            AddMinitypeDataMeterNewsDataToDataGridViewContorl();
        }
        /// <summary>
        ///(设备组)排序
        /// </summary>
        private void MachineGenusTaxis()
        {
            // An empty show list leaves nothing to order.
            if (DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Count < 1)
                return;
            DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct yournewMinitypeDataMeterSetEquipmentConnect;
            DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct mynewMinitypeDataMeterSetEquipmentConnect;
            // The name sort runs only when its flag is true. In every other case, including both
            // flags being false, the group sort in the else branch runs.
            if (DataStruct.MinitypeDataMeterSetShowEquipmentTaxisStruct.m_bEquipmentTypeNmaeTaxis)
            {

                // The show list is ordered in place. Each position j is compared with every later
                // index i, and the two entries are swapped when j's should come later, so after
                // the inner loop position j holds the smallest remaining entry. The keys are model
                // name, then serial number, then group comment.
                for (int j = 0; j < DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Count - 1; j++)
                {
                    for (int i = j + 1; i < DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Count; i++)
                    {

                        mynewMinitypeDataMeterSetEquipmentConnect = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                        mynewMinitypeDataMeterSetEquipmentConnect = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[j];
                        yournewMinitypeDataMeterSetEquipmentConnect = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                        yournewMinitypeDataMeterSetEquipmentConnect = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[i];
                        // A result of 1 means j's model name sorts after i's, so the entries are
                        // swapped. For example, models "B" at j=0 and "A" at i=1 swap to give
                        // "A","B".
                        if (mynewMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName.CompareTo(yournewMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName) == 1)
                        {
                            DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[j] = yournewMinitypeDataMeterSetEquipmentConnect;
                            DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[i] = mynewMinitypeDataMeterSetEquipmentConnect;
                        }
                        else if (mynewMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName.CompareTo(yournewMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName) == 0)
                        {
                            // When the model names are equal, the serial number decides. When the
                            // serial numbers are also equal, the group comment decides.
                            if (mynewMinitypeDataMeterSetEquipmentConnect.m_strEquipmentSerialNumber.CompareTo(yournewMinitypeDataMeterSetEquipmentConnect.m_strEquipmentSerialNumber) == 1)
                            {
                                DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[j] = yournewMinitypeDataMeterSetEquipmentConnect;
                                DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[i] = mynewMinitypeDataMeterSetEquipmentConnect;

                            }
                            else if (mynewMinitypeDataMeterSetEquipmentConnect.m_strEquipmentSerialNumber.CompareTo(yournewMinitypeDataMeterSetEquipmentConnect.m_strEquipmentSerialNumber) == 0 && mynewMinitypeDataMeterSetEquipmentConnect.m_strEquipmentMachineGenusComment.CompareTo(yournewMinitypeDataMeterSetEquipmentConnect.m_strEquipmentMachineGenusComment) == 1)
                            {

                                DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[j] = yournewMinitypeDataMeterSetEquipmentConnect;
                                DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[i] = mynewMinitypeDataMeterSetEquipmentConnect;
                            }
                        }
                    }
                }
            }
            else
            {
                // The group sort works like the name sort but uses the group comment first, then
                // the model name, then the serial number. Entries with the same group therefore
                // sit together, ordered by model name.
                for (int j = 0; j < DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Count - 1; j++)
                {
                    for (int i = j + 1; i < DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Count; i++)
                    {
                        mynewMinitypeDataMeterSetEquipmentConnect = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                        mynewMinitypeDataMeterSetEquipmentConnect = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[j];
                        yournewMinitypeDataMeterSetEquipmentConnect = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                        yournewMinitypeDataMeterSetEquipmentConnect = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[i];
                        // A result of 1 means j's group comment sorts after i's, so the two are
                        // swapped, e.g. groups "Y" then "X" become "X","Y".
                        if (mynewMinitypeDataMeterSetEquipmentConnect.m_strEquipmentMachineGenusComment.CompareTo(yournewMinitypeDataMeterSetEquipmentConnect.m_strEquipmentMachineGenusComment) == 1)
                        {

                            DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[j] = yournewMinitypeDataMeterSetEquipmentConnect;
                            DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[i] = mynewMinitypeDataMeterSetEquipmentConnect;
                        }
                        else if (mynewMinitypeDataMeterSetEquipmentConnect.m_strEquipmentMachineGenusComment.CompareTo(yournewMinitypeDataMeterSetEquipmentConnect.m_strEquipmentMachineGenusComment) == 0)
                        {
                            // When the group comments are equal the model name decides. When the
                            // model names are also equal, the serial number decides.
                            if (mynewMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName.CompareTo(yournewMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName) == 1)
                            {
                                DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[j] = yournewMinitypeDataMeterSetEquipmentConnect;
                                DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[i] = mynewMinitypeDataMeterSetEquipmentConnect;

                            }
                            else if (mynewMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName.CompareTo(yournewMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName) == 0 && mynewMinitypeDataMeterSetEquipmentConnect.m_strEquipmentSerialNumber.CompareTo(yournewMinitypeDataMeterSetEquipmentConnect.m_strEquipmentSerialNumber) == 1)
                            {

                                DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[j] = yournewMinitypeDataMeterSetEquipmentConnect;
                                DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[i] = mynewMinitypeDataMeterSetEquipmentConnect;
                            }
                        }
                    }
                }
            }
        }
        /// <summary>
        /// 如果在列表里面点击了一个条目
        /// </summary>
        private void MinitypeDataMeterSetShowEquipmentDataGridView_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            // RowIndex is -1 for a click on a column header; the range check below drops such
            // clicks.
            int iCurrentSelectItem = e.RowIndex;
            // Clicking the row that is already accepted changes nothing.
            if (m_iDataGridViewCurrentSelectItem == iCurrentSelectItem)
            { return; }
            if (iCurrentSelectItem > -1 && iCurrentSelectItem <= m_MinitypeDataMeterSetShowEquipmentDataGridView.RowCount - 1)
            {
                // If a device is already chosen (model and serial longer than one character) and
                // MainWindow.ValidateDataMenterMeterSetingIsChenaged returns true, the click is
                // refused. The old row is highlighted again and the stored selection stays as it
                // was.
                if (DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.Length > 1 && DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber.Length > 1 && ((MainWindow)(this.ParentForm)).ValidateDataMenterMeterSetingIsChenaged())
                { m_MinitypeDataMeterSetShowEquipmentDataGridView.Rows[m_iDataGridViewCurrentSelectItem].Selected = true; return; }
                // This runs while the stored selection still names the device being left, so it
                // may drop that device from the not-connected list. It then rebuilds the grid,
                // which can change the row count.
                SetShowNoConnectwEquipmentIsHaveNoXML();
                int iFirst = 0;
                int iEnd = 0;

                // The previous model and serial are kept for the check at the end of the method,
                // after the stored selection has been replaced.
                string strTempModeName = DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName; ;
                string strTempSerialNumber = DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber; ;

                // The rebuild just above may have emptied the grid or removed rows. An empty grid
                // ends the handler, and a clicked index past the last row is clamped to the last
                // row.
                if (m_MinitypeDataMeterSetShowEquipmentDataGridView.RowCount == 0)
                {
                    return;

                }
                if (iCurrentSelectItem > m_MinitypeDataMeterSetShowEquipmentDataGridView.RowCount - 1)
                { iCurrentSelectItem = m_MinitypeDataMeterSetShowEquipmentDataGridView.RowCount - 1; }
                // The model name is the text before the carriage return, and the serial number is
                // the text between the parentheses. For "AB\r\n(123)": '\r' is at 2, giving "AB";
                // '(' is at 4 and ')' at 8, so Substring(5, 3) gives "123".
                string strTemp = m_MinitypeDataMeterSetShowEquipmentDataGridView.Rows[iCurrentSelectItem].Cells["Column1"].Value.ToString();
                iFirst = strTemp.IndexOf('\r');
                DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName = strTemp.Substring(0, iFirst);
                iFirst = strTemp.IndexOf('(');
                iEnd = strTemp.IndexOf(')');
                DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber = strTemp.Substring(iFirst + 1, iEnd - iFirst - 1);
                // The group comment is taken as the whole Column2 text.
                DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectMachineGenusComment = m_MinitypeDataMeterSetShowEquipmentDataGridView.Rows[iCurrentSelectItem].Cells["Column2"].Value.ToString();

                ((MainWindow)(this.ParentForm)).SetMinitypeDataMeterSetShowMeterageMethodWnd();
                // The new selection is stored by now, so the enabled state of the check box is
                // worked out for the newly chosen device.
                SetShowNoConnectwEquipmentRadioButtonIsUser();
                // The new row is committed as the accepted selection and highlighted.
                m_iDataGridViewCurrentSelectItem = iCurrentSelectItem;
                m_MinitypeDataMeterSetShowEquipmentDataGridView.Rows[m_iDataGridViewCurrentSelectItem].Selected = true;
                //防止用户选择了已经连接的设备
                if (strTempSerialNumber.Length > 1 && !DataStruct.MinitypeDataMeterSetShowEquipmentTaxisStruct.m_bShowNoConnectwEquipment && !((MainWindow)(this.ParentForm)).GetMinitypeDataMeterSetIsConnect(strTempModeName, strTempSerialNumber))
                {
                    AddDataToShowStructArray();
                }
            }
        }
        /// <summary>
        /// 如果在列表里面点击了一个条目,没有xml文件时从未连接列表中移除
        /// </summary>
        private void SetShowNoConnectwEquipmentIsHaveNoXML()
        {
            // This acts only while the not-connected view is shown and no XML file is found for
            // the stored selection's serial number. It runs before the selection changes, so it
            // applies to the device being left.
            if (m_MinitypeDataMeterSetShowNoConnectwEquipmentRadioButton.Checked && !ReadWriteXml.FindMinitypeDataMenterSetXmlFile(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber))
            {
                DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct nxMinitypeDataMeterNews;
                for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.Count; i++)
                {
                    nxMinitypeDataMeterNews = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                    nxMinitypeDataMeterNews = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct[i];
                    // Not-connected records with the stored model and serial are removed from the
                    // not-connected list.
                    if (nxMinitypeDataMeterNews.m_strEquipmentModelName.CompareTo(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName) == 0 && nxMinitypeDataMeterNews.m_strEquipmentSerialNumber.CompareTo(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber) == 0)
                    {
                        DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.RemoveAt(i);
                    }
                }
                // The show list and the grid are rebuilt. The grid's rows can change here, which
                // is why the callers check RowCount again afterwards.
                AddDataToShowStructArray();
            }     
        }
        /// <summary>
        /// 委托
        /// </summary>
        private delegate void ISetRadioButtonUse();//创建委托 
        /// <summary>
        /// 是否选中
        /// </summary>
        public void SetShowNoConnectwEquipmentRadioButtonIsUser()
        {
            // Like the other public entry points, this re-invokes itself on the UI thread when it
            // is called from another thread.
            if (!this.InvokeRequired)
            {
                // This acts only while the not-connected view is shown and a device is chosen
                // (model longer than one character, serial not empty). Otherwise the check box's
                // Enabled state is left as it is.
                if (DataStruct.MinitypeDataMeterSetShowEquipmentTaxisStruct.m_bShowNoConnectwEquipment && DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.Length > 1 && DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber.Length > 0)
                {
                    // MainWindow's communication object is asked whether the chosen device is
                    // connected. The box is enabled if it is and disabled if it is not, so while a
                    // device reported not connected is selected, the view cannot be switched back.
                    if (((SerialCommunication.SerialCommunicationClass)((MainWindow)(this.ParentForm)).GetCommunicationObject()).Receive_ConnectedStatus(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName, DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber))
                    { m_MinitypeDataMeterSetShowNoConnectwEquipmentRadioButton.Enabled = true; }
                    else
                    { m_MinitypeDataMeterSetShowNoConnectwEquipmentRadioButton.Enabled = false; }
                }
            }
            else
            {
                ISetRadioButtonUse sradio = new ISetRadioButtonUse(SetShowNoConnectwEquipmentRadioButtonIsUser);
                this.Invoke(sradio);
                sradio = null;
                
            }
        }
        /// <summary>
        /// 传出当前选中列表位置
        /// </summary>
        /// <returns></returns>
        public int GetMinitypeDataMeterSetCurrentSelectItem()
        {
            // Returns the last accepted row index, or -1 if nothing has been accepted yet.
            return m_iDataGridViewCurrentSelectItem;
        }
        /// <summary>
        /// 判断是否有显示的设备数据
        /// </summary>
        /// <returns></returns>
        public bool IsHaveEquipmentNewsShow()
        {
            // This checks the show list, not the grid; the two have the same entries after each
            // refill.
            if (DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Count > 0)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// (设备名称)排序
        /// </summary>
        private void MinitypeDataMeterSetEquipmentShowTypeNmaeTaxisRadioButton_Click(object sender, EventArgs e)
        {
            // The name-sort flag takes the button's state and the group sort is switched off. The
            // grid is then re-sorted and refilled from the existing show list without rebuilding
            // it.
            DataStruct.MinitypeDataMeterSetShowEquipmentTaxisStruct.m_bEquipmentTypeNmaeTaxis = m_MinitypeDataMeterSetEquipmentShowTypeNmaeTaxisRadioButton.Checked;
            DataStruct.MinitypeDataMeterSetShowEquipmentTaxisStruct.m_bEquipmentMachineGenusTaxis = false;
            AddMinitypeDataMeterNewsDataToDataGridViewContorl();
        }
        /// <summary>
        /// (设备组)排序
        /// </summary>
        private void MinitypeDataMeterSetEquipmentShowMachineGenusTaxisRadioButton_Click(object sender, EventArgs e)
        {
            // The group-sort flag takes the button's state and the name sort is switched off. The
            // grid is then re-sorted from the existing show list.
            DataStruct.MinitypeDataMeterSetShowEquipmentTaxisStruct.m_bEquipmentMachineGenusTaxis = m_MinitypeDataMeterSetEquipmentShowMachineGenusTaxisRadioButton.Checked;
            DataStruct.MinitypeDataMeterSetShowEquipmentTaxisStruct.m_bEquipmentTypeNmaeTaxis = false;
            AddMinitypeDataMeterNewsDataToDataGridViewContorl();
        }
        /// <summary>
        /// 改变当前的选中
        /// </summary>
        private void MinitypeDataMeterSetShoNoConnectwEquipmentRadioButton_CheckedChanged(object sender, EventArgs e)
        {
            // The shared flag follows the check box, so every rebuild elsewhere uses the new view
            // mode.
            DataStruct.MinitypeDataMeterSetShowEquipmentTaxisStruct.m_bShowNoConnectwEquipment = m_MinitypeDataMeterSetShowNoConnectwEquipmentRadioButton.Checked;
            if (DataStruct.MinitypeDataMeterSetShowEquipmentTaxisStruct.m_bShowNoConnectwEquipment)
            {
                // Only when the view is switched on does the XML reader run, here with false,
                // before the lists are read below.
                ReadWriteXml.ReadMinitypeDataMenterSetXmlFile(false);
            }

            // The show list is rebuilt from the connected list plus not-connected records chosen
            // by the new flag, in the same way as AddDataToShowStructArray.
            DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Clear();
            DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct newMinitypeDataMeterSetEquipmentConnect;
            for (int g = 0; g < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.Count; g++)
            {
                newMinitypeDataMeterSetEquipmentConnect = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                newMinitypeDataMeterSetEquipmentConnect = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct[g];
                DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Add(newMinitypeDataMeterSetEquipmentConnect);
            }
            //排序
            if (DataStruct.MinitypeDataMeterSetShowEquipmentTaxisStruct.m_bShowNoConnectwEquipment)
            {
                for (int g = 0; g < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.Count; g++)
                {
                    newMinitypeDataMeterSetEquipmentConnect = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                    newMinitypeDataMeterSetEquipmentConnect = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct[g];
                    DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Add(newMinitypeDataMeterSetEquipmentConnect);
                }
            }
            else
            {
                for (int g = 0; g < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.Count; g++)
                {
                    newMinitypeDataMeterSetEquipmentConnect = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                    newMinitypeDataMeterSetEquipmentConnect = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct[g];
                    // With the view off, only the currently selected not-connected device stays
                    // visible.
                    if (newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName.CompareTo(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName) == 0 && newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentSerialNumber.CompareTo(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber) == 0)
                    {
                        DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Add(newMinitypeDataMeterSetEquipmentConnect);
                    }
                }
            }

            // The grid is sorted and refilled for the new view.
            AddMinitypeDataMeterNewsDataToDataGridViewContorl();
        }

        /// <summary>
        /// 当设备连接和断开的时候的实时显示(在显示串口号发生变化的时候显示)
        /// </summary>
        private delegate void IDelegate();//创建委托
        public void MinitypeDataMenterEquipmentMoveDelete()
        {

            // This handles the devices listed in m_ArrayListMinitypeDataMeterSetAndComputerCut,
            // and is marshalled onto the UI thread like the other public entry points.
            if (!this.InvokeRequired)
            {
                // The two branches differ by view mode. Each does anything only when the cut list
                // holds entries; with an empty cut list the grid is not refreshed at all.
                if (!DataStruct.MinitypeDataMeterSetShowEquipmentTaxisStruct.m_bShowNoConnectwEquipment)
                {
                    if (DataStruct.m_ArrayListMinitypeDataMeterSetAndComputerCut.Count > 0)
                    {
                        DataStruct.MinitypeDataMeterSetAndComputerCutDataStruct newMinitypeDataMeterSetAndComputerCut;
                        DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct nxMinitypeDataMeterSetEquipmentConnect;
                        for (int k = 0; k < DataStruct.m_ArrayListMinitypeDataMeterSetAndComputerCut.Count; k++)
                        {
                            newMinitypeDataMeterSetAndComputerCut = new DataStruct.MinitypeDataMeterSetAndComputerCutDataStruct();
                            newMinitypeDataMeterSetAndComputerCut = (DataStruct.MinitypeDataMeterSetAndComputerCutDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetAndComputerCut[k];
                            // In the hidden view, a cut device whose model and serial both differ
                            // from the stored selection is removed from the connected list
                            // outright. Otherwise it is moved to the not-connected list in the
                            // else branch below.
                            if (newMinitypeDataMeterSetAndComputerCut.m_strModelName.CompareTo(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName) != 0 && newMinitypeDataMeterSetAndComputerCut.m_strSerialNumber.CompareTo(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber) != 0)
                            {
                                for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.Count; i++)
                                {
                                    nxMinitypeDataMeterSetEquipmentConnect = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                                    nxMinitypeDataMeterSetEquipmentConnect = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct[i];
                                    if (newMinitypeDataMeterSetAndComputerCut.m_strModelName.CompareTo(nxMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName) == 0 && newMinitypeDataMeterSetAndComputerCut.m_strSerialNumber.CompareTo(nxMinitypeDataMeterSetEquipmentConnect.m_strEquipmentSerialNumber) == 0)
                                    {
                                        // The matched connected record and its cut entry are both
                                        // removed; each is removed only once, when it is found.
                                        DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.RemoveAt(i);
                                        DataStruct.m_ArrayListMinitypeDataMeterSetAndComputerCut.RemoveAt(k);
                                        // Both indices are stepped back after RemoveAt, so the
                                        // entries that shift into the freed slots are still
                                        // visited.
                                        i--;
                                        k--;
                                    }
                                }
                            }
                            else
                            {
                                for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.Count; i++)
                                {
                                    nxMinitypeDataMeterSetEquipmentConnect = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                                    nxMinitypeDataMeterSetEquipmentConnect = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct[i];
                                    if (newMinitypeDataMeterSetAndComputerCut.m_strModelName.CompareTo(nxMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName) == 0 && newMinitypeDataMeterSetAndComputerCut.m_strSerialNumber.CompareTo(nxMinitypeDataMeterSetEquipmentConnect.m_strEquipmentSerialNumber) == 0)
                                    {
                                        // The record keeps its settings as it moves from the
                                        // connected list to the not-connected list.
                                        DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.Add(nxMinitypeDataMeterSetEquipmentConnect);
                                        DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.RemoveAt(i);
                                        DataStruct.m_ArrayListMinitypeDataMeterSetAndComputerCut.RemoveAt(k);
                                        i--;
                                        k--;
                                    }
                                }
                            }
                        }
                        // The show list is rebuilt from the lists as they now stand: connected
                        // records first, then not-connected ones chosen by the flag.
                        DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Clear();
                        DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct nxMinitypeDataMeterSetEquipmentConnect5;
                        for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.Count; i++)
                        {
                            nxMinitypeDataMeterSetEquipmentConnect5 = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                            nxMinitypeDataMeterSetEquipmentConnect5 = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct[i];
                            DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Add(nxMinitypeDataMeterSetEquipmentConnect5);
                        }
                        //排序
                        if (DataStruct.MinitypeDataMeterSetShowEquipmentTaxisStruct.m_bShowNoConnectwEquipment)
                        {
                            DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct nxMinitypeDataMeterSetEquipmentConnect2;
                            for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.Count; i++)
                            {
                                nxMinitypeDataMeterSetEquipmentConnect2 = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                                nxMinitypeDataMeterSetEquipmentConnect2 = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct[i];
                                DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Add(nxMinitypeDataMeterSetEquipmentConnect2);
                            }
                        }
                        else
                        {
                            // Only the selected device is kept from the not-connected list,
                            // matching AddDataToShowStructArray's hidden view.
                            DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct nxMinitypeDataMeterSetEquipmentConnect3;
                            for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.Count; i++)
                            {
                                nxMinitypeDataMeterSetEquipmentConnect3 = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                                nxMinitypeDataMeterSetEquipmentConnect3 = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct[i];
                                if (nxMinitypeDataMeterSetEquipmentConnect3.m_strEquipmentModelName.CompareTo(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName) == 0 && nxMinitypeDataMeterSetEquipmentConnect3.m_strEquipmentSerialNumber.CompareTo(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber) == 0)
                                {
                                    DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Add(nxMinitypeDataMeterSetEquipmentConnect3);
                                }
                            }

                        }
                        // The grid is sorted and refilled, and the stored selection is highlighted
                        // again if its device is still listed.
                        AddMinitypeDataMeterNewsDataToDataGridViewContorl();
                    }
                }
                else
                {
                    // In the shown view every cut device found in the connected list is moved to
                    // the not-connected list. The two branches below do the same thing whether or
                    // not the device is the selected one.
                    if (DataStruct.m_ArrayListMinitypeDataMeterSetAndComputerCut.Count > 0)
                    {
                        DataStruct.MinitypeDataMeterSetAndComputerCutDataStruct newMinitypeDataMeterSetAndComputerCut;
                        DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct nxMinitypeDataMeterSetEquipmentConnect;
                        for (int k = 0; k < DataStruct.m_ArrayListMinitypeDataMeterSetAndComputerCut.Count; k++)
                        {
                            newMinitypeDataMeterSetAndComputerCut = new DataStruct.MinitypeDataMeterSetAndComputerCutDataStruct();
                            newMinitypeDataMeterSetAndComputerCut = (DataStruct.MinitypeDataMeterSetAndComputerCutDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetAndComputerCut[k];
                            if (newMinitypeDataMeterSetAndComputerCut.m_strModelName.CompareTo(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName) == 0 && newMinitypeDataMeterSetAndComputerCut.m_strSerialNumber.CompareTo(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber) == 0)
                            {
                                for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.Count; i++)
                                {
                                    nxMinitypeDataMeterSetEquipmentConnect = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                                    nxMinitypeDataMeterSetEquipmentConnect = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct[i];
                                    if (newMinitypeDataMeterSetAndComputerCut.m_strModelName.CompareTo(nxMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName) == 0 && newMinitypeDataMeterSetAndComputerCut.m_strSerialNumber.CompareTo(nxMinitypeDataMeterSetEquipmentConnect.m_strEquipmentSerialNumber) == 0)
                                    {
                                        // The record moves with its settings, so it stays listed
                                        // as a not-connected device.
                                        DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.Add(nxMinitypeDataMeterSetEquipmentConnect);
                                        DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.RemoveAt(i);
                                        DataStruct.m_ArrayListMinitypeDataMeterSetAndComputerCut.RemoveAt(k);
                                        i--;
                                        k--;
                                    }
                                }
                            }
                            else
                            {
                                for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.Count; i++)
                                {
                                    nxMinitypeDataMeterSetEquipmentConnect = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                                    nxMinitypeDataMeterSetEquipmentConnect = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct[i];
                                    if (newMinitypeDataMeterSetAndComputerCut.m_strModelName.CompareTo(nxMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName) == 0 && newMinitypeDataMeterSetAndComputerCut.m_strSerialNumber.CompareTo(nxMinitypeDataMeterSetEquipmentConnect.m_strEquipmentSerialNumber) == 0)
                                    {
                                        DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.Add(nxMinitypeDataMeterSetEquipmentConnect);
                                        DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.RemoveAt(i);
                                        DataStruct.m_ArrayListMinitypeDataMeterSetAndComputerCut.RemoveAt(k);
                                        i--;
                                        k--;
                                    }
                                }
                            }
                        }
                        // Because the not-connected view is on in this branch, the rebuild below
                        // appends every not-connected record after the connected ones.
                        DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Clear();
                        DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct nxMinitypeDataMeterSetEquipmentConnect5;
                        for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct.Count; i++)
                        {
                            nxMinitypeDataMeterSetEquipmentConnect5 = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                            nxMinitypeDataMeterSetEquipmentConnect5 = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct[i];
                            DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Add(nxMinitypeDataMeterSetEquipmentConnect5);
                        }
                        //排序
                        if (DataStruct.MinitypeDataMeterSetShowEquipmentTaxisStruct.m_bShowNoConnectwEquipment)
                        {
                            DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct nxMinitypeDataMeterSetEquipmentConnect2;
                            for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.Count; i++)
                            {
                                nxMinitypeDataMeterSetEquipmentConnect2 = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                                nxMinitypeDataMeterSetEquipmentConnect2 = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct[i];
                                DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Add(nxMinitypeDataMeterSetEquipmentConnect2);
                            }
                        }
                        else
                        {
                            DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct nxMinitypeDataMeterSetEquipmentConnect3;
                            for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct.Count; i++)
                            {
                                nxMinitypeDataMeterSetEquipmentConnect3 = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                                nxMinitypeDataMeterSetEquipmentConnect3 = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct[i];
                                if (nxMinitypeDataMeterSetEquipmentConnect3.m_strEquipmentModelName.CompareTo(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName) == 0 && nxMinitypeDataMeterSetEquipmentConnect3.m_strEquipmentSerialNumber.CompareTo(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber) == 0)
                                {
                                    DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Add(nxMinitypeDataMeterSetEquipmentConnect3);
                                }
                            }

                        }
                        // The grid is sorted and refilled from the rebuilt show list.
                        AddMinitypeDataMeterNewsDataToDataGridViewContorl();
                    }
                }
            }else{
                IDelegate Idele=new IDelegate(MinitypeDataMenterEquipmentMoveDelete);
                this.Invoke(Idele);
                Idele=null;
               
            }

        }

        /// <summary>
        /// 计算链接设备信息
        /// </summary>
        private delegate void ShowConnectionEquipment(string strModeName, string strSerialNumber);
        public void ShowConnectionMinitypeDataMenterEquipmentSeting(string strModeName, string strSerialNumber)
        {
            // Makes the device with the given model and serial the selection, marshalling the call
            // with its two arguments onto the UI thread when needed.
            if (!this.InvokeRequired)
            {
                DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct newMinitypeDataMeterSetEquipmentConnect;
                // The show list is searched for the device; the index found is also its grid row,
                // as the grid mirrors the show list.
                for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Count; i++)
                {
                    newMinitypeDataMeterSetEquipmentConnect = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                    newMinitypeDataMeterSetEquipmentConnect = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[i];
                    if (newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName.CompareTo(strModeName) == 0 && newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentSerialNumber.CompareTo(strSerialNumber) == 0)
                    {
                        // If MainWindow refuses the change, the old row is highlighted again and
                        // the list is rebuilt before returning; the stored selection is left as it
                        // was.
                        if (((MainWindow)(this.ParentForm)).ValidateDataMenterMeterSetingIsChenaged())
                        { m_MinitypeDataMeterSetShowEquipmentDataGridView.Rows[m_iDataGridViewCurrentSelectItem].Selected = true; AddDataToShowStructArray(); return; }

                        // The matching row is highlighted and its Column1 text is parsed, as in
                        // the click handler, to store the new model and serial number.
                        m_MinitypeDataMeterSetShowEquipmentDataGridView.Rows[i].Selected = true;
                        string strTempModeName = DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName;
                        string strTempSerialNumber = DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber;
                        string strTemp = m_MinitypeDataMeterSetShowEquipmentDataGridView.Rows[i].Cells["Column1"].Value.ToString();
                        int iFirst = strTemp.IndexOf('\r');
                        DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName = strTemp.Substring(0, iFirst);
                        iFirst = strTemp.IndexOf('(');
                        int iEnd = strTemp.IndexOf(')');
                        DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber = strTemp.Substring(iFirst + 1, iEnd - iFirst - 1);
                        // The group comment comes from the Column2 text of the same row.
                        DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectMachineGenusComment = m_MinitypeDataMeterSetShowEquipmentDataGridView.Rows[i].Cells["Column2"].Value.ToString();
                        ((MainWindow)(this.ParentForm)).SetMinitypeDataMeterSetShowMeterageMethodWnd();
                        // Only the first matching entry is used.
                        m_iDataGridViewCurrentSelectItem = i;
                        break;

                    }
                }
                // The show list and the grid are rebuilt after the search, matched or not. The
                // refill then finds the stored device again and updates
                // m_iDataGridViewCurrentSelectItem to its row in the new order.
                AddDataToShowStructArray();
            }
            else
            {
                // The arguments are passed to Invoke as an object array, in the order the delegate
                // declares them.
                ShowConnectionEquipment sconnEquipment = new ShowConnectionEquipment(ShowConnectionMinitypeDataMenterEquipmentSeting);
                this.Invoke(sconnEquipment,new object[] { strModeName, strSerialNumber });
                sconnEquipment = null;
               
            }
           
        }
        /// <summary>
        /// 指定设备型号和指定序列号链接设备
        /// </summary>
        public void VsSpecifyMinitypeDataMenterEquipmentSeting()
        {
            // Highlights the row for the stored model and serial and tells MainWindow about it.
            // Unlike the other public methods it does not check InvokeRequired, and it does not
            // rebuild the show list.
            DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct newMinitypeDataMeterSetEquipmentConnect;
            for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct.Count; i++)
            {
                newMinitypeDataMeterSetEquipmentConnect = new DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct();
                newMinitypeDataMeterSetEquipmentConnect = (DataStruct.MinitypeDataMeterSetEquipmentConnectDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetShowEquipmentStruct[i];
                // The loop does not stop at a match, so if several entries match, the last one is
                // the one left selected.
                if (newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentModelName.CompareTo(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName) == 0 && newMinitypeDataMeterSetEquipmentConnect.m_strEquipmentSerialNumber.CompareTo(DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber) == 0)
                {
                    // If MainWindow refuses the change, the old row is highlighted again and
                    // nothing else changes.
                    if (((MainWindow)(this.ParentForm)).ValidateDataMenterMeterSetingIsChenaged())
                    { m_MinitypeDataMeterSetShowEquipmentDataGridView.Rows[m_iDataGridViewCurrentSelectItem].Selected = true; return; }
                    m_MinitypeDataMeterSetShowEquipmentDataGridView.Rows[i].Selected = true;
                    ((MainWindow)(this.ParentForm)).SetMinitypeDataMeterSetShowMeterageMethodWnd();
                    // The matched index is stored as the accepted selection.
                    m_iDataGridViewCurrentSelectItem = i;
                }
            }

        }

        private void m_MinitypeDataMeterSetShowEquipmentDataGridView_SelectionChanged(object sender, EventArgs e)
        {

        }

        private void m_MinitypeDataMeterSetShowEquipmentDataGridView_KeyUp(object sender, KeyEventArgs e)
        {
            //添加window处于activeWindow时，用方向键和Shift+tab进行选择焦点时的处理
            if (e.KeyValue == 38 || e.KeyValue == 40 || (e.Shift && e.KeyValue == 9) || e.KeyValue == 9)
            {
                int iFirst = 0;
                int iEnd = 0;
                int iCurrentSelectItem = -1;
                // By KeyUp time the grid has moved its selection. The new row is taken as the
                // first selected one, or -1 if none is selected.
                for (int i = 0; i < m_MinitypeDataMeterSetShowEquipmentDataGridView.Rows.Count; i++)
                {
                    if (m_MinitypeDataMeterSetShowEquipmentDataGridView.Rows[i].Selected)
                    {
                        iCurrentSelectItem = i;
                        break;
                    }
                }
                // If the key left the accepted row selected, nothing changes.
                if (m_iDataGridViewCurrentSelectItem == iCurrentSelectItem)
                { return; }
                // From here the steps match the click handler: MainWindow can refuse, the device
                // being left may be dropped, and the grid may be rebuilt before the new row is
                // parsed.
                if (iCurrentSelectItem > -1 && iCurrentSelectItem <= m_MinitypeDataMeterSetShowEquipmentDataGridView.RowCount - 1)
                {
                    // A refusal highlights the previously accepted row again and leaves the stored
                    // selection unchanged.
                    if (DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName.Length > 1 && DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber.Length > 1 && ((MainWindow)(this.ParentForm)).ValidateDataMenterMeterSetingIsChenaged())
                    { m_MinitypeDataMeterSetShowEquipmentDataGridView.Rows[m_iDataGridViewCurrentSelectItem].Selected = true; return; }
                    // This runs before the stored selection is replaced, so it works on the device
                    // being left. It can rebuild the grid and change the row count.
                    SetShowNoConnectwEquipmentIsHaveNoXML();

                    //使用到在储存的时候要用到
                    string strTempModeName = DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName; ;
                    string strTempSerialNumber = DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber; ;

                    // The grid may have been emptied or shortened by the rebuild; an empty grid
                    // ends the handler, and an index past the end is clamped to the last row.
                    if (m_MinitypeDataMeterSetShowEquipmentDataGridView.RowCount == 0)
                    {
                        return;

                    }
                    if (iCurrentSelectItem > m_MinitypeDataMeterSetShowEquipmentDataGridView.RowCount - 1)
                    { iCurrentSelectItem = m_MinitypeDataMeterSetShowEquipmentDataGridView.RowCount - 1; }
                    // The same parsing as in the click handler: the model name comes before '\r'
                    // and the serial number sits between '(' and ')'.
                    string strTemp = m_MinitypeDataMeterSetShowEquipmentDataGridView.Rows[iCurrentSelectItem].Cells["Column1"].Value.ToString();
                    iFirst = strTemp.IndexOf('\r');
                    DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName = strTemp.Substring(0, iFirst);
                    iFirst = strTemp.IndexOf('(');
                    iEnd = strTemp.IndexOf(')');
                    DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber = strTemp.Substring(iFirst + 1, iEnd - iFirst - 1);
                    DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectMachineGenusComment = m_MinitypeDataMeterSetShowEquipmentDataGridView.Rows[iCurrentSelectItem].Cells["Column2"].Value.ToString();

                    ((MainWindow)(this.ParentForm)).SetMinitypeDataMeterSetShowMeterageMethodWnd();
                    // The check box's enabled state is worked out for the newly stored selection.
                    SetShowNoConnectwEquipmentRadioButtonIsUser();
                    m_iDataGridViewCurrentSelectItem = iCurrentSelectItem;
                    // Focus stays on the grid so further arrow keys keep moving through the rows.
                    // Selecting the Column1 cell selects the whole row under full-row selection.
                    m_MinitypeDataMeterSetShowEquipmentDataGridView.Focus();
                    m_MinitypeDataMeterSetShowEquipmentDataGridView.Rows[m_iDataGridViewCurrentSelectItem].Cells["Column1"].Selected = true;
                    //防止用户选择了已经连接的设备
                    if (strTempSerialNumber.Length > 1 && !DataStruct.MinitypeDataMeterSetShowEquipmentTaxisStruct.m_bShowNoConnectwEquipment && !((MainWindow)(this.ParentForm)).GetMinitypeDataMeterSetIsConnect(strTempModeName, strTempSerialNumber))
                    {
                        // As in the click handler, in the hidden view a not-connected device that
                        // has just been left is removed from view by rebuilding the show list.
                        AddDataToShowStructArray();
                    }
                }
            }
        }
    }
}
