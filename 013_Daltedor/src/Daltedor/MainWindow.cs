/*
 * Main form that hosts the application's child panels and reacts to devices being connected to and
 * removed from the computer. The constructor stores the shared memory object, starts the clock and
 * 100 ms timers, and creates the serial communication object, whose connect and remove events
 * drive most of the code here. Each event handler walks the reported device list and maps each
 * `ModuleKind` to a model name. Kind 151 goes to the data collector lists and the LR5092 table.
 * Every other kind goes to the minitype meter lists. Grid and control updates run on the UI thread
 * through `Invoke`. The window handle is written to shared memory when it is created, and message
 * `WM_SHOW` brings the window back.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using System.Collections.Generic;
using System.Timers;
using Brilavel.LR5000.Comm;
using SerialCommunication;
using JalvoZa;
using Microsoft.Win32;
using System.Runtime.InteropServices;

using System.IO;
using ShareMemoryWrapper;



namespace Daltedor
{
    /// <summary>
    /// MainWindow システムメインウインドウ
    /// </summary>
    public partial class MainWindow : System.Windows.Forms.Form
    {
        /// <summary>
        /// Number of the child page now shown, shared by all code in the process: 1 is the minitype
        /// meter setting page and 2 the data collector setting page, as passed to
        /// `ShowOrHideChildWindow`. It is also handed to `AutoRead.AddAutoReadEquipments`, and the
        /// lambdas read it when they run on the UI thread.
        /// </summary>
        public static int m_iCurrentShowID=0;

      
        /// <summary>
        /// Message number that `DefWndProc` watches for; on receipt the window is restored or
        /// brought to the front.
        /// </summary>
        private const int WM_SHOW = 106;

        readonly int MOUSEEVENTF_RightDown = 0x08; //右鍵按下  
        readonly int MOUSEEVENTF_RightUp = 0x10; //右鍵抬起  


        /*---------------Pub_System------------------------------------*/
        private System.Resources.ResourceManager rm;
        private ClassLR5000Info.enumSDCardStatus SDCardStatus;
        private bool m_bEditionInfoIsShow;
        private bool m_bExitWndIsShow;
       // 图标数据
        private Icon m_NetTrayIcon;
        private Icon m_NetTrayIcon2;
        private Icon m_NetTrayIcon3;
        // 右键菜单
        private ContextMenu m_NotifyiconMnu;
        private bool m_bIsSelectMenuExit = false;
        /// <summary>
        /// Set when the connect handler has already shown a device's settings because page 1 was
        /// open. The later no-read-data path then skips showing them a second time, and clears the
        /// flag.
        /// </summary>
        private bool m_bIsExecute = false;
        /*---------------DLL------------------------------------*/
        SerialCommunicationClass SerialCommunication;
        /// <summary>
        /// Shared memory object given to the constructor; `OnHandleCreated` writes the window
        /// handle into it, so it must be assigned before anything forces the handle to be created.
        /// </summary>
        MemoryMappedFile sharedMemory;

        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.Label m_MainWndSystemTimeLabel;
        /// <summary>
        /// Ticks every 1000 ms (set in the constructor) and drives `MainWndTimer_Tick`, which
        /// refreshes the clock label.
        /// </summary>
        private System.Windows.Forms.Timer m_MainWndTimer;
        /// <summary>
        /// Set to a 100 ms interval and enabled in the constructor.
        /// </summary>
        private System.Windows.Forms.Timer m_MainWndTimer1;

        /// <summary>
        /// Win32 call that synthesizes mouse input; `dwFlags` takes values such as the right-button
        /// flags above.
        /// </summary>
        [DllImport("user32", EntryPoint = "mouse_event")]
        public static extern void mouse_event(int dwFlags, int dx, int dy, int dwData, int dwExtraInfo);

        /// <summary>
        /// Although declared as `PostMessage`, this binds to the `SendMessage` entry point, so a
        /// call waits until the target window has handled the message.
        /// </summary>
        [DllImport("User32.dll", EntryPoint = "SendMessage")]
        private static extern int PostMessage(IntPtr hWnd, uint Msg, uint wParam, uint lParam);

        /// <summary>
        /// Used after showing the form so it comes in front of other windows.
        /// </summary>
        [DllImport("user32.dll")]
        public static extern int SetForegroundWindow(IntPtr hwnd);

        public int m_iShowHelpWndID = -1;

        /// <summary>
        /// The order matters: field initializers have already built the child panels. The tray
        /// check must come before the window is first shown. `sharedMemory` must be set before the
        /// handle exists. The communication object must exist, with its events subscribed, before
        /// the option page checks connected equipment.
        /// </summary>
        public MainWindow(MemoryMappedFile shared)
        {
            rm = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_MainWindow.Res_MainWindow");
            InitializeComponent();
            // A tray start keeps the window minimized and out of the taskbar from the first, since
            // changing these once it is shown makes Mono recreate the window and wait for ever to map it.
            if (NotifyIconStructFile.NotifyIconStruct.NotifyIconCommand.m_bIsHaveTasktrayCommand &&
                  DataStructFile.DataStruct.OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon)
            {
                this.WindowState = FormWindowState.Minimized;
                this.ShowInTaskbar = false;
            }
            // Assigned before any step that could create the handle, because `OnHandleCreated`
            // writes through this field.
            sharedMemory = shared;
            InvalidChildWindow();
            // Clock timer, one tick per second.
            m_MainWndTimer.Interval = 1000;
            m_MainWndTimer.Enabled = true;
            // Second timer at 100 ms.
            m_MainWndTimer1.Interval = 100;
            m_MainWndTimer1.Enabled = true;
            // From here on, connect and remove events can arrive from the communication manager,
            // on a thread that may not be the UI thread.
            InvalidDLL();
            // Runs only after the communication object exists, since the option page checks for
            // connected equipment.
            SetEquipmentStakeout();
            InvalidNotifyMenu();
            SetNotifyIconAndTaskbarIconShow();
        }
        //새로운 WritRegistry
        private void WriteRegistryNew()
        {
            // Opens `HKLM\SOFTWARE` for writing and creates (or opens) the
            // `LR5000Handle\WndHandle` subkey. It stores the window handle there as an integer
            // value named `Handle`. Writing under `LocalMachine` normally needs administrator
            // rights, and `OpenSubKey` or `CreateSubKey` throw if access is denied.
            RegistryKey LR5000Handle = Registry.LocalMachine.OpenSubKey("SOFTWARE", true).CreateSubKey("LR5000Handle");
            using(RegistryKey LR5000HandleWndHandle = LR5000Handle.CreateSubKey("WndHandle"))
            {
                LR5000HandleWndHandle.SetValue("Handle", (int)this.Handle);
            }
        }
       

        // Shared memory update when the handle changes.
        protected override void OnHandleCreated(EventArgs e)
        {
            // The base call comes first so the new handle is in place before it is read below.
            base.OnHandleCreated(e);
            // Write the current window handle to shared memory, shared with
            // the program Daltedor
            // a copy of the handle
            IntPtr hMe = this.Handle;
            try
            {
                // Locks on the form instance so two writers in this process cannot interleave on
                // the shared memory.
                lock (this)
                    {
                    sharedMemory.WriteHandle(hMe);
                }//lock (this)
            }// try
            catch (Exception ex)
            {
                // Any failure writing the handle is shown with its stack trace, and the
                // application then quits.
                System.Windows.Forms.MessageBox.Show(ex.Message + "\n\n" + ex.StackTrace + "\n\nApplication Exiting...", "Exception thrown");
                Application.Exit();
            }
        }//OnHandleCreated


        /// <summary>
        /// Handles `WM_SHOW` after the default processing. A minimized window is only restored to
        /// `Normal`. A window that is not minimized, for example hidden in the tray, is also put
        /// back in the taskbar, shown and brought to the front.
        /// </summary>
        protected override void DefWndProc(ref Message Msg)
        {
            base.DefWndProc(ref Msg);
            if (Msg.Msg == WM_SHOW)
            {
                if (WindowState == FormWindowState.Minimized)
                {
                    WindowState = FormWindowState.Normal;
                }
                else
                {
                    WindowState = FormWindowState.Normal;
                    ShowInTaskbar = true;
                    Show();
                    SetForegroundWindow(Handle);
                }
            }

        }

        /// <summary>
        /// Hands out the communication object typed as `object`, so callers must cast it back to
        /// `SerialCommunicationClass`.
        /// </summary>
        public object GetCommunicationObject() { return (SerialCommunication); }
        /// <summary>
        /// 加载DLL
        /// </summary>
        private void InvalidDLL()
        {
            string strSetPath;
            strSetPath = Application.ExecutablePath;
            // Cuts the executable path at its last directory separator to get the program folder,
            // without the trailing separator. For example, `/opt/app/Daltedor.exe` gives
            // `/opt/app`.
            string strFilePath0 = strSetPath.Substring(0, strSetPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
            // The communication object is created with the program folder.
            this.SerialCommunication = new SerialCommunicationClass(strFilePath0);
            // Both handlers stay attached for the life of the form. They run on whatever thread
            // the communication manager raises them on, which is why the handlers marshal UI work
            // through `Invoke`.
            this.SerialCommunication.CommManager.Event_ConnectLR5000 += new ClassCommManager.Event_ConnectLR5000EventHandler(CommManager_Event_ConnectLR5000);
            this.SerialCommunication.CommManager.Event_RemoveLR5000 += new ClassCommManager.Event_RemoveLR5000EventHandler(CommManager_Event_RemoveLR5000);
        }

        /// <summary>
        /// 判断并显示终端连接
        /// </summary>
        private void SetEquipmentStakeout()
        {
            // Has the option page check and show whether equipment is connected, once the
            // communication object exists.
            this.m_OptionSetWnd.StakeoutEquipmentIsConnection();
        }





        /// <summary>
        /// 检测到LR5000连接
        /// </summary>
        /// <param name="infoLR5000">LR5000信息</param>
        private void CommManager_Event_ConnectLR5000(List<ClassLR5000Info.InfoLR5000Base> infoLR5000)
        {
            // The connect list is cleared on each event, so it holds only the devices in this
            // latest report. The read lists below are appended to without clearing.
            DataStructFile.DataStruct.m_ArrayListMinitypeDataMeterSetConnectToComputerData.Clear();
            for (int i = 0; i < infoLR5000.Count; i++)
            {
                DataStructFile.DataStruct.MinitypeDataMeterSetConnectToComputerDataStruct minitypeDataMeterSetConnectToComputerDataStruct = new DataStructFile.DataStruct.MinitypeDataMeterSetConnectToComputerDataStruct();
                MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct minitypeDataMeterReadEquipmentConnectDataStruct = new MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct();
                AutoRead.AutoReadEquipmentConnectDataStruct autoReadEquipmentConnectDataStruct = new Daltedor.AutoRead.AutoReadEquipmentConnectDataStruct();
                ClassLR5000Info.InfoLR5000Base m_InfoLr5000 = infoLR5000[i];
                // Kinds `0x64` to `0x6C` name the minitype models in both structs. Any other kind,
                // including 151, leaves the model names at their default. For example, kind `0x66`
                // gives "LR5021".
                switch (m_InfoLr5000.ModuleKind)
                {
                    case 0x0064://LR5001
                        minitypeDataMeterSetConnectToComputerDataStruct.m_strModelName = "LR5001";
                        minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName = "LR5001";
                        break;
                    case 0x0065://LR5011
                        minitypeDataMeterSetConnectToComputerDataStruct.m_strModelName = "LR5011";
                        minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName = "LR5011";
                        break;
                    case 0x0066://LR5021
                        minitypeDataMeterSetConnectToComputerDataStruct.m_strModelName = "LR5021";
                        minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName = "LR5021";
                        break;
                    case 0x0067://LR5031
                        minitypeDataMeterSetConnectToComputerDataStruct.m_strModelName = "LR5031";
                        minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName = "LR5031";
                        break;
                    case 0x0068://LR5041
                        minitypeDataMeterSetConnectToComputerDataStruct.m_strModelName = "LR5041";
                        minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName = "LR5041";
                        break;
                    case 0x0069://LR5042
                        minitypeDataMeterSetConnectToComputerDataStruct.m_strModelName = "LR5042";
                        minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName = "LR5042";
                        break;
                    case 0x006A://LR5043
                        minitypeDataMeterSetConnectToComputerDataStruct.m_strModelName = "LR5043";
                        minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName = "LR5043";
                        break;
                    case 0x006B://LR5051
                        minitypeDataMeterSetConnectToComputerDataStruct.m_strModelName = "LR5051";
                        minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName = "LR5051";
                        break;
                    case 0x006C://LR5061
                        minitypeDataMeterSetConnectToComputerDataStruct.m_strModelName = "LR5061";
                        minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName = "LR5061";
                        break;

                    default:
                        break;
                }
                // Kind 151 (`0x97`) is the data collector. It gets its own structs and the LR5092
                // table, while every other kind takes the minitype path below.
                if (m_InfoLr5000.ModuleKind == 151)//判断判断接收到的文件是否是var文件,其中LR5000版本为0x0097
                {
                    DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadEquipmentConnectDataStruct dataCollectorReadEquipmentConnectDataStruct = new DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadEquipmentConnectDataStruct();
                    dataCollectorReadEquipmentConnectDataStruct.m_strEquipmentModelName = "LR5092";
                    dataCollectorReadEquipmentConnectDataStruct.m_strEquipmentSerialNumber = m_InfoLr5000.SerialNumber.ToString();
                    string strComment="";
                    // The comment text is filled in through the `ref` argument and starts as an
                    // empty string.
                    this.SerialCommunication.Receive_LR5000Comment(m_InfoLr5000.SerialNumber.ToString(), ref strComment);
                    dataCollectorReadEquipmentConnectDataStruct.m_strEquipmentMachineGenusComment = strComment;
                    DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListDataCollectorReadEquipmentConnectStruct.Add(dataCollectorReadEquipmentConnectDataStruct);
                    // Refreshes the collector read grid right after the device is added to its
                    // list.
                    m_DataCollectorReadEquipmentShow.AddDataCollectorNewsDataToDataGridViewContorl();
                    autoReadEquipmentConnectDataStruct.m_strEquipmentSerialNumber = dataCollectorReadEquipmentConnectDataStruct.m_strEquipmentSerialNumber;
                    autoReadEquipmentConnectDataStruct.m_strEquipmentModelName = dataCollectorReadEquipmentConnectDataStruct.m_strEquipmentModelName;
                    autoReadEquipmentConnectDataStruct.m_strEquipmentMachineGenusComment = dataCollectorReadEquipmentConnectDataStruct.m_strEquipmentMachineGenusComment;
                    AutoRead.AddAutoReadEquipments(m_InfoLr5000, autoReadEquipmentConnectDataStruct, m_iCurrentShowID, SerialCommunication);
                    // Shows or selects the device only when no immediate reading is under way.
                    if ((!DataStructFile.DataStruct.ImmediateReading))
                    {
                        string strRecvMessage=null;
                        //接收LR5092的comment(即messge)
                       int iReValue1=(int)this.SerialCommunication.CommManager.Recv_LR5092Comment(m_InfoLr5000.SerialNumber, ref strRecvMessage);
                        LR5092.LR5092EquipmentShowStatus statusDtdgvMessageAdd= objLR5092EquipmentShow.DtdgvMessageAdd(m_InfoLr5000, strRecvMessage);
                        // This `return` leaves the whole handler, not just this device. Later
                        // devices in the list, and the button and grid updates after the loop, are
                        // skipped for this event.
                        if (statusDtdgvMessageAdd == LR5092.LR5092EquipmentShowStatus._0x04000000_1602FromBack)
                        {
                            return;
                        }
                        // Touches controls and the shared table, so it is run on the UI thread
                        // through `Invoke` below.
                        EquipmentShowRefresh EquipmentShowRefresh = () =>
                              {
                                  if (m_iCurrentShowID == 2)
                                  {
                                      // With a single row in the table it binds the grid, when no
                                      // `DataTable` is bound yet, and selects and clicks row 0.
                                      // Otherwise it clicks the first row after row 0 whose
                                      // `Check`, `PCLR5092` and `Connect` columns are all true.
                                      if (LR5092.LR5092EquipmentShow.DtdgvMessage.Rows.Count == 1)
                                      {
                                          if (!(this.m_DataCollectorSetEquipmentShow.DgvMessage.DataSource is DataTable))
                                          {
                                              this.m_DataCollectorSetEquipmentShow.DgvMessage.DataSource = LR5092.LR5092EquipmentShow.DtdgvMessage;
                                          }
                                          this.m_DataCollectorSetEquipmentShow.DgvMessage.Rows[0].Selected = true;
                                          this.DgvMessageCellClick(0, m_InfoLr5000.SerialNumber);
                                      }
                                      else
                                      {
                                          // Starts at 1, so row 0 is never picked in the multi-row
                                          // case; `break` keeps the click to one row.
                                          for (int iRow = 1; iRow < LR5092.LR5092EquipmentShow.DtdgvMessage.Rows.Count; iRow++)
                                          {
                                              if (Convert.ToBoolean(LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[iRow]["Check"]) && Convert.ToBoolean(LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[iRow]["PCLR5092"]) && Convert.ToBoolean(LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[iRow]["Connect"]))
                                              {
                                                  this.DgvMessageCellClick(iRow, m_InfoLr5000.SerialNumber);
                                                  break;
                                              }
                                          }
                                      }
                                      this.m_DataCollectorSetEquipmentShow.DgvMessage.Refresh();
                                      // Updates which collector setting panels are visible after
                                      // the selection changed.
                                      this.DCSetShowOrHidden();
                                  }
                                  else
                                  {
                                      AutoRead.AutoReadEquipmentConnectDataStruct autoReadEquipment = new Daltedor.AutoRead.AutoReadEquipmentConnectDataStruct();
                                      autoReadEquipment.m_strEquipmentSerialNumber = m_InfoLr5000.SerialNumber.ToString();
                                      // The model name here is the numeric kind as text, for
                                      // example "151", not a model string.
                                      autoReadEquipment.m_strEquipmentModelName = m_InfoLr5000.ModuleKind.ToString();
                                      autoReadEquipment.m_strEquipmentMachineGenusComment = m_InfoLr5000.ModuleComment;
                                      // When the check returns false and no sub window is open,
                                      // page 2 is shown. If the table has exactly one row, that
                                      // row is bound and clicked first.
                                      if (!AutoRead.JudgeLR5092Equipment(m_InfoLr5000, autoReadEquipment, this.SerialCommunication))
                                      {
                                          if (!DataStructFile.DataStruct.subWindowOn)//检验 子窗口角启动的标志。
                                          {
                                              if (LR5092.LR5092EquipmentShow.DtdgvMessage.Rows.Count == 1)
                                              {
                                                  this.m_DataCollectorSetEquipmentShow.DgvMessage.DataSource = LR5092.LR5092EquipmentShow.DtdgvMessage;
                                                  this.DgvMessageCellClick(0, m_InfoLr5000.SerialNumber);
                                              }
                                              this.ShowOrHideChildWindow(2);
                                          }
                                      }
                                  }
                              };
                        // `Control.Invoke` runs the lambda on the thread that owns the control and
                        // waits until it has finished, so the loop continues only after the UI is
                        // updated.
                        this.m_DataCollectorSetEquipmentShow.Invoke(EquipmentShowRefresh);//直接操作控件的子线程(即收到数据时候处理显示的子线程不可直接操作控件如要操作，则重写布局一个结构传递给ControlBox,再在主线程里进行操作)
                    }
                }
                else
                {
                    // Minitype path: the device is added to the set list and the read list, and to
                    // the auto-read equipments.
                    minitypeDataMeterSetConnectToComputerDataStruct.m_strSerialNumber = m_InfoLr5000.SerialNumber.ToString();
                    minitypeDataMeterSetConnectToComputerDataStruct.m_strMachineGenusComment = m_InfoLr5000.ModuleComment;
                    DataStructFile.DataStruct.m_ArrayListMinitypeDataMeterSetConnectToComputerData.Add(minitypeDataMeterSetConnectToComputerDataStruct);
                    this.m_MinitypeDataMeterSetEquipmentShow.AddDataToStructArray();
                    // If the minitype setting page is open, the new device's settings are shown at
                    // once. The flag records this so the no-read-data path does not show them
                    // again.
                    if (m_iCurrentShowID == 1)
                    {
                        this.m_MinitypeDataMeterSetEquipmentShow.ShowConnectionMinitypeDataMenterEquipmentSeting(minitypeDataMeterSetConnectToComputerDataStruct.m_strModelName, minitypeDataMeterSetConnectToComputerDataStruct.m_strSerialNumber);
                        m_bIsExecute = true;
                    }
                    minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentSerialNumber = m_InfoLr5000.SerialNumber.ToString();
                    minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentMachineGenusComment = m_InfoLr5000.ModuleComment;
                    // The selected read device is overwritten by each device in the loop, so after
                    // the loop it names the last minitype device in the report.
                    MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectModeName = minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName;
                    MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber = minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentSerialNumber;
                    MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectMachineGenusComment = minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentMachineGenusComment;
                    MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct.Add(minitypeDataMeterReadEquipmentConnectDataStruct);
                    autoReadEquipmentConnectDataStruct.m_strEquipmentSerialNumber = minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentSerialNumber;
                    autoReadEquipmentConnectDataStruct.m_strEquipmentModelName = minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName;
                    autoReadEquipmentConnectDataStruct.m_strEquipmentMachineGenusComment = minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentMachineGenusComment;
                    AutoRead.AddAutoReadEquipments(m_InfoLr5000, autoReadEquipmentConnectDataStruct, m_iCurrentShowID, SerialCommunication);
                    if ((!DataStructFile.DataStruct.ImmediateReading))
                    {
                        // Only a device for which `IsHaveNoReadData` returns false, with no sub
                        // window open, brings the setting window forward.
                        if (!AutoRead.IsHaveNoReadData(m_InfoLr5000, autoReadEquipmentConnectDataStruct, this.SerialCommunication))
                        {
                            if (!DataStructFile.DataStruct.subWindowOn)//检验 子窗口角启动的标志。
                            {
                                NoReadDataShowMinitypeDataMeterSetWnd();
                                if (!m_bIsExecute)
                                {
                                    this.m_MinitypeDataMeterSetEquipmentShow.ShowConnectionMinitypeDataMenterEquipmentSeting(minitypeDataMeterSetConnectToComputerDataStruct.m_strModelName, minitypeDataMeterSetConnectToComputerDataStruct.m_strSerialNumber);
                                }
                                // Reset so the next device is judged on its own.
                                m_bIsExecute = false;
                            }
                        }
                    }
                }
            }
            // Runs once after all devices, to refresh which radio buttons and read buttons can be
            // used.
            this.m_MinitypeDataMeterSetEquipmentShow.SetShowNoConnectwEquipmentRadioButtonIsUser();
            this.m_MinitypeDataMeterSet.SetReadEquipmentSetButtonIsUse();
            // The data grid is rebuilt only when a minitype read is not in progress.
            if (!DataStructFile.DataStruct.dataMiniReading)
            {
                this.AddDataInfoToDataGridViewContorl();
            }
        }
        /// <summary>
        /// 没有读取过数据显示minitypeDataMeter设置窗口
        /// </summary>
        private void NoReadDataShowMinitypeDataMeterSetWnd()
        {
            // Off the UI thread, the method sends a call to itself through `Invoke`. It runs once
            // more on the UI thread, where `InvokeRequired` is false, and does the work there.
            if (!this.InvokeRequired)
            {
                this.WindowState = FormWindowState.Normal;
                this.ShowInTaskbar = true;
                this.Show();
                SetForegroundWindow(this.Handle);
                // Switches to page 1, the minitype meter setting page.
                this.ShowOrHideChildWindow(1);
            }
            else
            {
                IWndShow IWndShow = () =>
                {
                    NoReadDataShowMinitypeDataMeterSetWnd();
                };
                this.Invoke(IWndShow);
            }
        }
        /// <summary>
        /// LR5000断开操作时间
        /// </summary>
        /// <param name="infoLR5000">当前断开的LR5000的信息</param>
        private void CommManager_Event_RemoveLR5000(List<ClassLR5000Info.InfoLR5000Base> infoLR5000)
        {
            // The cut list is cleared on each event, so it holds only the devices removed in this
            // report.
            DataStructFile.DataStruct.m_ArrayListMinitypeDataMeterSetAndComputerCut.Clear();
            for (int i = 0; i < infoLR5000.Count; i++)
            {
                DataStructFile.DataStruct.MinitypeDataMeterSetAndComputerCutDataStruct minitypeDataMeterSetConnectToComputerDataStruct = new DataStructFile.DataStruct.MinitypeDataMeterSetAndComputerCutDataStruct();
                MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct minitypeDataMeterReadEquipmentConnectDataStruct = new MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadEquipmentConnectDataStruct();
                AutoRead.AutoReadEquipmentConnectDataStruct autoReadEquipmentConnectDataStruct = new Daltedor.AutoRead.AutoReadEquipmentConnectDataStruct();
                ClassLR5000Info.InfoLR5000Base m_InfoLr5000 = infoLR5000[i];
                switch (m_InfoLr5000.ModuleKind)
                {
                    case 0x0064://LR5001
                        minitypeDataMeterSetConnectToComputerDataStruct.m_strModelName = "LR5001";
                        minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName = "LR5001";
                        break;
                    case 0x0065://LR5011
                        minitypeDataMeterSetConnectToComputerDataStruct.m_strModelName = "LR5011";
                        minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName = "LR5011";
                        break;
                    case 0x0066://LR5021
                        minitypeDataMeterSetConnectToComputerDataStruct.m_strModelName = "LR5021";
                        minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName = "LR5021";
                        break;
                    case 0x0067://LR5031
                        minitypeDataMeterSetConnectToComputerDataStruct.m_strModelName = "LR5031";
                        minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName = "LR5031";
                        break;
                    case 0x0068://LR5041
                        minitypeDataMeterSetConnectToComputerDataStruct.m_strModelName = "LR5041";
                        minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName = "LR5041";
                        break;
                    case 0x0069://LR5042
                        minitypeDataMeterSetConnectToComputerDataStruct.m_strModelName = "LR5042";
                        minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName = "LR5042";
                        break;
                    case 0x006A://LR5043
                        minitypeDataMeterSetConnectToComputerDataStruct.m_strModelName = "LR5043";
                        minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName = "LR5043";
                        break;
                    case 0x006B://LR5051
                        minitypeDataMeterSetConnectToComputerDataStruct.m_strModelName = "LR5051";
                        minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName = "LR5051";
                        break;
                    case 0x006C://LR5061
                        minitypeDataMeterSetConnectToComputerDataStruct.m_strModelName = "LR5061";
                        minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName = "LR5061";
                        break;

                    default:
                        break;
                }
                // Removing a data collector: the matching row is updated or deleted in the LR5092
                // table on the UI thread. Then the device is taken out of the collector read list
                // and the auto-read list.
                if (m_InfoLr5000.ModuleKind == 151)//判断判断接收到的文件是否是var文件,其中LR5000版本为0x0097
                {
                    EquipmentShowRefresh EquipmentShowRefresh = () =>
                    {
                        // Rows are matched on the `Serial` column; `break` after the first match
                        // keeps `RemoveAt` from shifting rows while the loop is still indexing.
                        for (int j = 0; j < LR5092.LR5092EquipmentShow.DtdgvMessage.Rows.Count; j++)
                        {
                            if (LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[j]["Serial"].ToString().Equals(m_InfoLr5000.SerialNumber.ToString()))
                            {
                                // With "show unconnected equipment" ticked, a device that has a
                                // saved settings file keeps its row, with `PCLR5092` and `Connect`
                                // cleared. Without the file, only a checked row is kept.
                                if (this.m_DataCollectorSetEquipmentShow.ChkShowNoConnectEquipment.Checked)
                                {
                                    // The settings file path is built from the serial number. For
                                    // serial 1234 it is `SET_1234.xml` in the LR5092 application
                                    // folder.
                                    string strFilePath = LR5092.PublicClass.GetApplicationPath("LR5092") + "\\SET_" + m_InfoLr5000.SerialNumber.ToString() + ".xml";
                                    if (File.Exists(strFilePath))
                                    {
                                        // If the removed device is the checked one, the send, read
                                        // and time buttons are disabled because no connected
                                        // device is selected. In this branch the checkbox is
                                        // disabled as well.
                                        if (Convert.ToBoolean(LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[j]["Check"]))
                                        {
                                            LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[j]["PCLR5092"] = false;
                                            LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[j]["Connect"] = false;
                                            this.m_DataCollectorSet.BtnSendSeting.Enabled = false;
                                            this.m_DataCollectorSet.BtnSendAllSeting.Enabled = false;
                                            this.m_DataCollectorSet.BtnSendSystemTime.Enabled = false;
                                            this.m_DataCollectorSet.BtnReadSeting.Enabled = false;
                                            this.m_DataCollectorSetEquipmentShow.ChkShowNoConnectEquipment.Enabled = false;
                                        }
                                        else
                                        {
                                            LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[j]["PCLR5092"] = false;
                                            LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[j]["Connect"] = false;
                                        }
                                    }
                                    else
                                    {
                                        if (Convert.ToBoolean(LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[j]["Check"]))
                                        {
                                            LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[j]["Connect"] = false;
                                            this.m_DataCollectorSet.BtnSendSeting.Enabled = false;
                                            this.m_DataCollectorSet.BtnSendAllSeting.Enabled = false;
                                            this.m_DataCollectorSet.BtnSendSystemTime.Enabled = false;
                                            this.m_DataCollectorSet.BtnReadSeting.Enabled = false;
                                        }
                                        else
                                        {
                                            // An unchecked row with no settings file is dropped
                                            // from the table.
                                            LR5092.LR5092EquipmentShow.DtdgvMessage.Rows.RemoveAt(j);
                                        }
                                    }
                                }
                                else
                                {
                                    // With the checkbox off, a checked row stays with `Connect`
                                    // cleared and the buttons are disabled, and an unchecked row
                                    // is removed.
                                    if (Convert.ToBoolean(LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[j]["Check"]))
                                    {
                                        LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[j]["Connect"] = false;
                                        this.m_DataCollectorSet.BtnSendSeting.Enabled = false;
                                        this.m_DataCollectorSet.BtnSendAllSeting.Enabled = false;
                                        this.m_DataCollectorSet.BtnSendSystemTime.Enabled = false;
                                        this.m_DataCollectorSet.BtnReadSeting.Enabled = false;
                                    }
                                    else
                                    {
                                        LR5092.LR5092EquipmentShow.DtdgvMessage.Rows.RemoveAt(j);
                                    }
                                }
                                break;
                            }
                        }
                        // Visibility of the collector panels is refreshed only when page 2 is
                        // showing.
                        if (m_iCurrentShowID == 2)
                        {
                            this.DCSetShowOrHidden();
                        }
                    };
                    this.m_DataCollectorSetEquipmentShow.Invoke(EquipmentShowRefresh);//直接操作控件的子线程(即收到数据时候处理显示的子线程不可直接操作控件如要操作，则重写布局一个结构传递给ControlBox,再在主线程里进行操作)
                    // Removes the first read-list entry with model "LR5092" and this serial. The
                    // `break` is needed because `Remove` shifts the list under the index.
                    for (int j = 0; j < DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListDataCollectorReadEquipmentConnectStruct.Count; j++)
                    {
                        DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadEquipmentConnectDataStruct dataCollectorReadEquipmentConnectDataStruct = (DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadEquipmentConnectDataStruct)DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListDataCollectorReadEquipmentConnectStruct[j];
                        if (dataCollectorReadEquipmentConnectDataStruct.m_strEquipmentModelName == "LR5092" && dataCollectorReadEquipmentConnectDataStruct.m_strEquipmentSerialNumber == m_InfoLr5000.SerialNumber.ToString())
                        {
                            DataCollectorReadDataStructFile.DataCollectorReadDataStruct.m_ArrayListDataCollectorReadEquipmentConnectStruct.Remove(dataCollectorReadEquipmentConnectDataStruct);
                            break;
                        }
                    }
                    autoReadEquipmentConnectDataStruct.m_strEquipmentModelName = minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName;
                    autoReadEquipmentConnectDataStruct.m_strEquipmentSerialNumber = minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentSerialNumber;
                    autoReadEquipmentConnectDataStruct.m_strEquipmentMachineGenusComment = minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentMachineGenusComment;
                    // `ArrayList.Remove` finds its target through `Equals` on this newly built
                    // value.
                    AutoRead.AutoReadEquipments.m_ArrayListPrepareReadEquipment.Remove(autoReadEquipmentConnectDataStruct);
                    // Rebuilds the collector read grid once the device has left the list.
                    m_DataCollectorReadEquipmentShow.AddDataCollectorNewsDataToDataGridViewContorl();
                }
                else
                {
                    minitypeDataMeterSetConnectToComputerDataStruct.m_strSerialNumber = m_InfoLr5000.SerialNumber.ToString();
                    minitypeDataMeterSetConnectToComputerDataStruct.m_strMachineGenusComment = m_InfoLr5000.ModuleComment;
                    // Removed minitype devices are recorded in the cut list.
                    // `MinitypeDataMenterEquipmentMoveDelete` after the loop works from that list.
                    DataStructFile.DataStruct.m_ArrayListMinitypeDataMeterSetAndComputerCut.Add(minitypeDataMeterSetConnectToComputerDataStruct);
                    minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentSerialNumber = m_InfoLr5000.SerialNumber.ToString();
                    minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentMachineGenusComment = m_InfoLr5000.ModuleComment;
                    // Like the auto-read removal below, this relies on `ArrayList.Remove` matching
                    // the freshly built struct through `Equals`.
                    MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct.Remove(minitypeDataMeterReadEquipmentConnectDataStruct);
                    autoReadEquipmentConnectDataStruct.m_strEquipmentModelName = minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentModelName;
                    autoReadEquipmentConnectDataStruct.m_strEquipmentSerialNumber = minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentSerialNumber;
                    autoReadEquipmentConnectDataStruct.m_strEquipmentMachineGenusComment = minitypeDataMeterReadEquipmentConnectDataStruct.m_strEquipmentMachineGenusComment;
                    AutoRead.AutoReadEquipments.m_ArrayListPrepareReadEquipment.Remove(autoReadEquipmentConnectDataStruct);
                }
            }
            // Runs once after every removed device has been processed, then updates buttons, the
            // visible page and the data grid.
            this.m_MinitypeDataMeterSetEquipmentShow.MinitypeDataMenterEquipmentMoveDelete();
            this.m_MinitypeDataMeterSetEquipmentShow.SetShowNoConnectwEquipmentRadioButtonIsUser();
            this.m_MinitypeDataMeterSet.SetReadEquipmentSetButtonIsUse();
            this.SetRemoveLR5000WndShow();
            if ((!DataStructFile.DataStruct.dataMiniReading))
            {
                this.AddDataInfoToDataGridViewContorl();
            }
        }
        /// <summary>
        /// LR5000断开操作时间显示
        /// </summary>
        private void SetRemoveLR5000WndShow()
        {
            // Runs on the UI thread, calling itself through `Invoke` when needed. If page 1 is
            // open and no device information is left to show, it shows the no-equipment panel and
            // hides the setting panel.
            if (!this.InvokeRequired)
            {
                if ((m_iCurrentShowID == 1) && (!this.m_MinitypeDataMeterSetEquipmentShow.IsHaveEquipmentNewsShow()))
                {
                    this.m_MinitypeDataMeterSetNullEquipmentWnd.Visible = true;
                    this.m_MinitypeDataMeterSetEquipmentShow.Visible = true;
                    this.m_MinitypeDataMeterSet.Visible = false;
                }
            }
            else
            {
                IWndShow IWndShow = () =>
                {
                    this.SetRemoveLR5000WndShow();
                };
                this.Invoke(IWndShow);
            }
        }
        /// <summary>
        /// 主窗体时间设置
        /// </summary>
        private void MainWndTimer_Tick(object sender, System.EventArgs e)
        {
            // 24-hour format with the year first and seconds; a quarter past three in the
            // afternoon shows as `15:15:00` after the date.
            string strFormat = "yyyy-MM-dd HH:mm:ss";
            DateTime now = DateTime.Now;
            // The text is also kept in `m_strSystemTime`.
            m_strSystemTime = now.ToString(strFormat);
            this.m_MainWndSystemTimeLabel.Text = m_strSystemTime;
        }

    #region Window Sheel

        //子窗体操作
        private INavigationCote m_NavigationCote = new INavigationCote();//控制页面坐标条
        /// <summary>
        /// These panel fields are built by field initializers, which run before the constructor
        /// body, so the constructor and both device handlers find them already created.
        /// </summary>
        private IDefaultShowWindow m_DefaultShowWindow = new IDefaultShowWindow();//默认界面初始信息

        //MinitypeDataMeter
        private IMinitypeDataMeterSetNullEquipmentWnd m_MinitypeDataMeterSetNullEquipmentWnd = new IMinitypeDataMeterSetNullEquipmentWnd();//没有连接计算机前显示的minitype设置界面
        /// <summary>
        /// The minitype panel that the connect and remove handlers update with device settings, the
        /// no-equipment radio button and the list of moved devices.
        /// </summary>
        private IMinitypeDataMeterSetEquipmentShow m_MinitypeDataMeterSetEquipmentShow = new IMinitypeDataMeterSetEquipmentShow();//有minitype连接计算机并要进行minitype设置时显示窗体
        /// <summary>
        /// Minitype setting panel; `SetReadEquipmentSetButtonIsUse` is called on it after every
        /// connect and remove event, and it is hidden when no device is left on page 1.
        /// </summary>
        private IMinitypeDataMeterSet m_MinitypeDataMeterSet = new IMinitypeDataMeterSet();//显示minitype设置窗体
        private IMinitypeDataMeterReadEquipmentShow m_MinitypeDataMeterReadEquipmentShow = new IMinitypeDataMeterReadEquipmentShow();//有minitype连接计算机并要进行minitype数据导出前的显示窗体
        private IMinitypeDataMeterReadNullEquipmentExplain m_MinitypeDataMeterReadNullEquipmentExplain = new IMinitypeDataMeterReadNullEquipmentExplain();//没有连接计算机前显示的minitype数据导出前的显示窗体的说明窗体
        private IMinitypeDataMeterReadNullEquipmentShow m_MinitypeDataMeterReadNullEquipmentShow = new IMinitypeDataMeterReadNullEquipmentShow();//没有连接计算机前显示的minitype数据导出窗体
        private IMinitypeDataMeterReadSelectEquipmentExplain m_MinitypeDataMeterReadSelectEquipmentExplain = new IMinitypeDataMeterReadSelectEquipmentExplain();//有minitype连接计算机并要进行minitype数据导出前的显示窗体的说明窗体的显示
        private IMinitypeDataMeterReadSelectEquipmentExplainTwo m_MinitypeDataMeterReadSelectEquipmentExplainTwo = new IMinitypeDataMeterReadSelectEquipmentExplainTwo();//有minitype连接计算机并要进行minitype数据导出前的显示窗体的说明窗体的文件地址、文件名选择
        private IMinitypeDataMeterReadSelectEquipment m_MinitypeDataMeterReadSelectEquipment = new IMinitypeDataMeterReadSelectEquipment();//有minitype连接计算机并要进行minitype数据导出前的显示窗体的说明窗体的设置
        private IMinitypeDataMeterReadSelectEquipmentTwo m_MinitypeDataMeterReadSelectEquipmentTwo = new IMinitypeDataMeterReadSelectEquipmentTwo();//有minitype连接计算机并要进行minitype数据导出前的显示窗体的说明窗体的输出格式设置
        private IMinitypeDataMeterReadSaveMethod m_MinitypeDataMeterReadSaveMethod = new IMinitypeDataMeterReadSaveMethod();//有minitype连接计算机并要进行minitype数据导出前的显示窗体的说明窗体的另存为设置
        private IMinitypeDataMeterReadEnd m_MinitypeDataMeterReadEnd = new IMinitypeDataMeterReadEnd();//有minitype连接计算机并要导出的minitype数据的进度条显示
        private IMinitypeDataMeterReadEndTwo m_MinitypeDataMeterReadEndTwo = new IMinitypeDataMeterReadEndTwo();//有minitype连接计算机并已经导出数据后的界面显示


        //DataCollector
        private IDataCollectorSetNullEquipmentWnd m_DataCollectorSetNullEquipmentWnd = new IDataCollectorSetNullEquipmentWnd();//没有连接计算机前显示的DataCollector设置界面
        /// <summary>
        /// Collector equipment panel whose grid shows the LR5092 table. Its `Invoke` carries the
        /// connect and remove lambdas onto the UI thread.
        /// </summary>
        private IDataCollectorSetEquipmentShow m_DataCollectorSetEquipmentShow = new IDataCollectorSetEquipmentShow();//有DataCollector连接计算机并要进行DataCollector设置时显示窗体
        /// <summary>
        /// Collector setting panel; its send, read and system time buttons are disabled when the
        /// checked collector is removed.
        /// </summary>
        private IDataCollectorSet m_DataCollectorSet = new IDataCollectorSet();//显示DataCollector设置窗体
        private IDataCollectorSetReadToPC objSetReadToPc = new IDataCollectorSetReadToPC();//显示DataCollector程序启动时，判断是否从 LR5092导出数据到 PC
        private IDataCollectorSetProgress frm_Progress = new IDataCollectorSetProgress();//进度条
        // The read of the collector's settings that the progress loop waits for before it binds them.
        private System.Threading.Thread m_SettingsReadThread;

        /// <summary>
        /// Collector read panel whose grid is rebuilt after each collector is connected or removed.
        /// </summary>
        private IDataCollectorReadEquipmentShow m_DataCollectorReadEquipmentShow = new IDataCollectorReadEquipmentShow();//有DataCollector连接计算机并要进行DataCollector数据导出前的显示窗体
        private IDataCollectorReadNullEquipmentExplain m_DataCollectorReadNullEquipmentExplain = new IDataCollectorReadNullEquipmentExplain();//没有连接计算机前显示的DataCollector数据导出前的显示窗体的说明窗体
        private IDataCollectorReadNullEquipmentShow m_DataCollectorReadNullEquipmentShow = new IDataCollectorReadNullEquipmentShow();//没有连接计算机前显示的DataCollector数据导出窗体
        private IDataCollectorReadSelectEquipmentExplain m_DataCollectorReadSelectEquipmentExplain = new IDataCollectorReadSelectEquipmentExplain();//有DataCollector连接计算机并要进行DataCollector数据导出前的显示窗体的说明窗体的显示
        private IDataCollectorReadSelectEquipment m_DataCollectorReadSelectEquipment = new IDataCollectorReadSelectEquipment();//有DataCollector连接计算机并要进行DataCollector数据导出前的显示窗体的说明窗体的设置
        private IDataCollectorReadSelectEquipmentTwo m_DataCollectorReadSelectEquipmentTwo = new IDataCollectorReadSelectEquipmentTwo();//有DataCollector连接计算机并要进行DataCollector数据导出前的显示窗体的说明窗体的输出格式设置
        private IDataCollectorReadSaveMethod m_DataCollectorReadSaveMethod = new IDataCollectorReadSaveMethod();//有DataCollector连接计算机并要进行DataCollector数据导出前的显示窗体的说明窗体的另存为设置
        private IDataCollectorReadEnd m_DataCollectorReadEnd = new IDataCollectorReadEnd();//有DataCollector连接计算机并要导出的minitype数据的进度条显示


        //SDCard
        private ISDCardSetSelect m_SDCardSetSelect = new ISDCardSetSelect();//SDCard设置UC
        /// <summary>
        /// SD card setting and export panels, one instance each, built with the form like the
        /// panels above.
        /// </summary>
        private ISDCardSetManipulate m_SDCardSetManipulate = new ISDCardSetManipulate();//SDCard设置操作
        private ISDCardSetEdit m_SDCardSetEdit = new ISDCardSetEdit();//SDCard设置编辑框
        private ISDCardReadAppintFile m_SDCardReadAppintFile = new ISDCardReadAppintFile();//数据读取(从SD卡读取数据)
        private ISDCardReadDataSelect m_SDCardReadDataSelect = new ISDCardReadDataSelect();//数据导出(数据导出格式选择)
        private ISDCardReadDataSelectTwo m_SDCardReadDataSelectTwo = new ISDCardReadDataSelectTwo();//数据导出(导出格式显示和选择界面)
        private ISDCardReadSelectSaveMethod m_SDCardReadSelectSaveMethod = new ISDCardReadSelectSaveMethod();//数据导出(文件及保存地址选择)
        private ISDCardReadEnd m_SDCardReadEnd = new ISDCardReadEnd();//数据导出(结束时界面的显示)

        //导出数据转存
        private ISeeDataWnd m_SeeDataWnd = new ISeeDataWnd();//导出数据转存

        //数据整理
        private IClearUpOperateCaput m_ClearUpOperateCaput = new IClearUpOperateCaput();//数据整理功能选择界面
        /// <summary>
        /// Data tidying panels for copy, delete, move, combine and cut, each created once with the
        /// form.
        /// </summary>
        private IClearUpCopy m_ClearUpCopy = new IClearUpCopy();//数据整理功能选择界面数据拷贝
        private IClearUpDelete m_ClearUpDelete = new IClearUpDelete();//数据整理功能选择界面数据删除
        private IClearUpMove m_ClearUpMove = new IClearUpMove();//数据整理功能选择界面数据
        private IClearUpSynthesize m_ClearUpSynthesize = new IClearUpSynthesize();//数据整理功能选择界面数据
        private IClearUpCut m_ClearUpCut = new IClearUpCut();//数据整理功能选择界面数据

        //LR5092显示
        private LR5092.LR5092EquipmentShow objLR5092EquipmentShow = new LR5092.LR5092EquipmentShow();//挂在LR5092后，界面要显示的信息

        // 弹出式Baloon和托盘区显示Icon
        private NotifyIcon m_TrayIcon = new NotifyIcon();
        // 时间字符串
        private string m_strSystemTime = "";


        //设置操作
        private IOptionSetWnd m_OptionSetWnd = new IOptionSetWnd();

    #endregion

    }


}
