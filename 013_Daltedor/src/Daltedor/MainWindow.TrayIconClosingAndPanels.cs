/*
 * Manages the main window's notification-area icon, its context menu and the close path, and
 * places every content panel on the form. InvalidNotifyMenu loads the icons and builds a menu
 * whose items lead to the restore, panel, help, version and exit handlers.
 * SetNotifyIconIsCommunications later switches between those loaded icons, so it depends on
 * InvalidNotifyMenu having run. The Exit menu item and MainWindow_FormClosing both ask
 * CloseApplicationValidateDataIsChanged whether the current panel's edits allow leaving, and both
 * read its 1/2/3 code. The m_bIsSelectMenuExit flag lets a menu-driven exit skip the closing
 * logic, and with the keep-in-tray option on, closing hides the window instead of ending the
 * process.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Resources;

using NotifyIconStructFile;
using static DataStructFile.DataStruct;

namespace Daltedor
{
    public partial class MainWindow : System.Windows.Forms.Form
    {
        /// <summary>
        /// Tray icon visibility depends only on m_bIsAllAlongStakeoutNotifyIcon: both branches of
        /// the tasktray-command test assign the same values. True shows the icon and false hides
        /// it, whichever way the outer flag is set.
        /// </summary>
        public void SetNotifyIconAndTaskbarIconShow()
        {
            if (NotifyIconStruct.NotifyIconCommand.m_bIsHaveTasktrayCommand)
            {
                if (OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon)
                {
                    m_TrayIcon.Visible = true;
                }
                else
                {
                    m_TrayIcon.Visible = false;
                }
            }
            else
            {
                if (OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon)
                {
                    m_TrayIcon.Visible = true;
                }
                else
                {
                    m_TrayIcon.Visible = false;
                }
            }
        }

        /// <summary>
        /// Sets up the tray icon's image, tooltip, click handler and eight-item context menu, and
        /// must run before SetNotifyIconIsCommunications, which assigns the icons loaded here. Each
        /// run adds another MouseClick subscription, so calling it twice would make
        /// ClickNetTrayIcon handle each click twice.
        /// </summary>
        private void InvalidNotifyMenu()
        {
            // 设置图标
            string strFilePath = Application.ExecutablePath;
            // Cuts the executable path at its last directory separator to get the folder the
            // program runs from. For a path ending in \bin\app.exe the result ends in \bin, and
            // the icons are then read from an Image subfolder beside the executable.
            string strFileDir = strFilePath.Substring(0, strFilePath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
            // All three Icon objects are read from the same file. The first goes to the tray, the
            // third to the window caption, and the second is kept for
            // SetNotifyIconIsCommunications to switch to.
            m_NetTrayIcon = new System.Drawing.Icon(strFileDir + "\\" + "Image" + "\\" + "imgLR5000_ONx16.ico");
            m_NetTrayIcon2 = new System.Drawing.Icon(strFileDir + "\\" + "Image" + "\\" + "imgLR5000_ONx16.ico");
            m_NetTrayIcon3 = new System.Drawing.Icon(strFileDir + "\\" + "Image" + "\\" + "imgLR5000_ONx16.ico");
            this.Icon = m_NetTrayIcon3;
            m_TrayIcon.Icon = m_NetTrayIcon;

            // 设置托盘区文字提示(鼠标悬浮其上)!!!
            m_TrayIcon.Text = rm.GetString("Res_InvalidChildWindow");
            //托盘Icon可见
            m_TrayIcon.Visible = true;

            // 设置鼠标托盘按下处理事件!!!
            m_TrayIcon.MouseClick += new System.Windows.Forms.MouseEventHandler(this.ClickNetTrayIcon);
            // Eight slots, with separators made from the text "-" at indexes 2 and 6. They split
            // the menu into window commands (main window, browse data), option/help/version
            // commands, and exit.
            MenuItem[] menuItemArray = new MenuItem[8];

            //设置右键菜单
            menuItemArray[0] = new MenuItem(); // 菜单项1
            menuItemArray[0].Text = rm.GetString("Res_mnuitms0");
            menuItemArray[0].Click += new EventHandler(ShowMainWndMessage); // 捆绑响应函数

            menuItemArray[1] = new MenuItem(); // 菜单项2
            menuItemArray[1].Text = rm.GetString("Res_mnuitms1");
            menuItemArray[1].Click += new EventHandler(ShowBrowseDataWndMessage); // 捆绑响应函数

            menuItemArray[2] = new MenuItem("-"); // 菜单项3

            menuItemArray[3] = new MenuItem(); // 菜单项4
            menuItemArray[3].Text = rm.GetString("Res_mnuitms3");
            menuItemArray[3].Click += new EventHandler(ShowOptionWndMessage); // 捆绑响应函数

            menuItemArray[4] = new MenuItem(); // 菜单项5
            menuItemArray[4].Text = rm.GetString("Res_mnuitms4");
            menuItemArray[4].Click += new EventHandler(ShowHelpMessage); // 捆绑响应函数

            menuItemArray[5] = new MenuItem(); // 菜单项6
            menuItemArray[5].Text = rm.GetString("Res_mnuitms5");
            menuItemArray[5].Click += new EventHandler(ShowEditionInfoWndMessage); // 捆绑响应函数

            menuItemArray[6] = new MenuItem("-"); // 菜单项7

            menuItemArray[7] = new MenuItem(); // 菜单项8
            menuItemArray[7].Text = rm.GetString("Res_mnuitms7");
            menuItemArray[7].Click += new EventHandler(ExitApplicationMessage); // 捆绑响应函数

            // 设置右键菜单的具体内容
            m_NotifyiconMnu = new System.Windows.Forms.ContextMenu(menuItemArray);

            // 设置鼠标托盘按下右键菜单
            m_TrayIcon.ContextMenu = m_NotifyiconMnu;
        }

        /// <summary>
        /// Left and middle clicks inject a right-button press and release through mouse_event, so
        /// every button opens the same context menu as a real right click. The right click itself
        /// needs no code because the NotifyIcon already opens its ContextMenu for it.
        /// </summary>
        public void ClickNetTrayIcon(object sender, MouseEventArgs e)
        {
            switch (e.Button)
            {
                case MouseButtons.Left:
                    // 模拟右键单击
                    mouse_event(MOUSEEVENTF_RightDown, e.X, e.Y, 0, 0);
                    mouse_event(MOUSEEVENTF_RightUp, e.X, e.Y, 0, 0);
                    break;
                case MouseButtons.Middle:
                    mouse_event(MOUSEEVENTF_RightDown, e.X, e.Y, 0, 0);
                    mouse_event(MOUSEEVENTF_RightUp, e.X, e.Y, 0, 0);
                    break;
                case MouseButtons.Right:
                    break;
            }
        }

        /// <summary>
        /// From the minimized state, only WindowState and the taskbar button are restored.
        /// Otherwise the window may have been hidden by MainWindow_FormClosing, so Show makes it
        /// visible again and SetForegroundWindow brings it in front of other applications.
        /// </summary>
        private void ShowMainWndMessage(object sender, System.EventArgs e)
        {
            if (this.WindowState == FormWindowState.Minimized)
            {
                this.WindowState = FormWindowState.Normal;
                this.ShowInTaskbar = true;
            }
            else
            {
                this.WindowState = FormWindowState.Normal;
                this.ShowInTaskbar = true;
                this.Show();
                SetForegroundWindow(this.Handle);
            }
        }

        /// <summary>
        /// Restores or shows the window first and only then calls ShowOrHideChildWindow(7), so the
        /// panel switch happens on a window that is on screen. Unlike ShowMainWndMessage, the
        /// non-minimized branch leaves WindowState and ShowInTaskbar as they are.
        /// </summary>
        private void ShowBrowseDataWndMessage(object sender, System.EventArgs e)
        {
            if (this.WindowState == FormWindowState.Minimized)
            {
                this.WindowState = FormWindowState.Normal;
                this.ShowInTaskbar = true;
                ShowOrHideChildWindow(7);
            }
            else
            {
                this.Show();
                SetForegroundWindow(this.Handle);
                ShowOrHideChildWindow(7);
            }
        }

        /// <summary>
        /// Follows the same sequence as ShowBrowseDataWndMessage but with 9. MinNotifyShowSaveSet
        /// and CloseApplicationValidateDataIsChanged consult m_OptionSetWnd when m_iCurrentShowID
        /// is 9.
        /// </summary>
        private void ShowOptionWndMessage(object sender, System.EventArgs e)
        {
            if (this.WindowState == FormWindowState.Minimized)
            {
                this.WindowState = FormWindowState.Normal;
                this.ShowInTaskbar = true;
                ShowOrHideChildWindow(9);
            }
            else
            {
                this.Show();
                SetForegroundWindow(this.Handle);
                ShowOrHideChildWindow(9);
            }
        }

        /// <summary>
        /// Uses the same restore-then-act sequence, but the action is m_NavigationCote.ShowHelpFile
        /// instead of a panel switch.
        /// </summary>
        private void ShowHelpMessage(object sender, System.EventArgs e)
        {
            if (this.WindowState == FormWindowState.Minimized)
            {
                this.WindowState = FormWindowState.Normal;
                this.ShowInTaskbar = true;
                m_NavigationCote.ShowHelpFile();
            }
            else
            {
                this.Show();
                SetForegroundWindow(this.Handle);
                m_NavigationCote.ShowHelpFile();
            }
        }

        /// <summary>
        /// m_bEditionInfoIsShow stops a second version window from opening while one is already up.
        /// ShowDialog blocks until the dialog closes, and the flag is cleared only after that, so a
        /// repeat click from the tray menu in the meantime returns at once.
        /// </summary>
        private void ShowEditionInfoWndMessage(object sender, System.EventArgs e)
        {
            if (m_bEditionInfoIsShow)
            {
                return;
            }

            m_bEditionInfoIsShow = true;
            IEditionNewsWnd iEditionNewsWnd = new IEditionNewsWnd();
            iEditionNewsWnd.ShowDialog();
            m_bEditionInfoIsShow = false;
        }

        /// <summary>
        /// 退出菜单处理过程
        /// </summary>
        private void ExitApplicationMessage(object sender, System.EventArgs e)
        {
            // This guard stops a second exit confirmation while one is showing. It is reset at the
            // end only on paths where the process keeps running.
            if (m_bExitWndIsShow)
            {
                return;
            }

            m_bExitWndIsShow = true;
            IExitAffirmWnd iExitAffirmWnd = new IExitAffirmWnd();
            if (iExitAffirmWnd.ShowDialog() == DialogResult.OK)
            {
                // Codes 1 and 3 end the process, while code 2 matches no case, so control drops to
                // the flag reset and the application stays open. m_bIsSelectMenuExit is the flag
                // MainWindow_FormClosing checks to return without its own handling, and the tray
                // icon is hidden before Environment.Exit, which does not return.
                switch (CloseApplicationValidateDataIsChanged())
                {
                    case 1:
                        m_bIsSelectMenuExit = true;
                        m_TrayIcon.Visible = false;
                        Environment.Exit(0);
                        break;
                    case 3:
                        m_bIsSelectMenuExit = true;
                        m_TrayIcon.Visible = false;
                        Environment.Exit(0);
                        break;
                }
            }
            // Reached only when the confirmation was not OK or the check returned 2, because
            // Environment.Exit ends the process on the other paths.
            m_bExitWndIsShow = false;
        }

        /// <summary>
        /// 0 selects the first tray icon and 1 the second, both loaded by InvalidNotifyMenu; any
        /// other value leaves both the icon and its visibility unchanged. Either accepted value
        /// also makes the icon visible, even if SetNotifyIconAndTaskbarIconShow had hidden it.
        /// </summary>
        public void SetNotifyIconIsCommunications(int iCommunications)
        {
            switch (iCommunications)
            {
                case 0:
                    {
                        m_TrayIcon.Icon = m_NetTrayIcon;
                        m_TrayIcon.Visible = true;
                        break;
                    }
                case 1:
                    {
                        m_TrayIcon.Icon = m_NetTrayIcon2;
                        m_TrayIcon.Visible = true;
                        break;
                    }
            }
        }

        /// <summary>
        /// Decides what closing the window does. Closes caused by an operating-system shutdown, by
        /// Task Manager, or by the Exit menu item (m_bIsSelectMenuExit) are passed through without
        /// being cancelled.
        /// </summary>
        private void MainWindow_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (e.CloseReason == CloseReason.WindowsShutDown)
            {
                return;
            }
            if (e.CloseReason == CloseReason.TaskManagerClosing)
            {
                return;
            }

            if (m_bIsSelectMenuExit)
            {
                return;
            }

            // With keep-in-tray on, both branches behave the same way. Unless the current panel's
            // check returns 2, ShowSDCManipulateWindow(0) runs and the form is hidden; the close
            // is cancelled in every case, so the process keeps running behind the tray icon. A
            // result of 2 leaves the form visible on the panel with pending edits.
            if (NotifyIconStruct.NotifyIconCommand.m_bIsHaveTasktrayCommand)
            {
                if (OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon)
                {
                    if (CloseApplicationValidateDataIsChanged() != 2)
                    {
                        ShowSDCManipulateWindow(0);
                        this.Hide();
                    }
                    e.Cancel = true;
                }
                else
                {
                    // With a tray command present and keep-in-tray off, the process ends here.
                    // CloseApplicationValidateDataIsChanged is never called on this path, so the
                    // current panel's edits are not checked.
                    Environment.Exit(0);
                }
            }
            else
            {
                if (OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon)
                {
                    if (CloseApplicationValidateDataIsChanged() != 2)
                    {
                        ShowSDCManipulateWindow(0);
                        this.Hide();
                    }
                    e.Cancel = true;
                }
                else
                {
                    // With no tray command and keep-in-tray off, codes 1 and 3 end the process
                    // through Environment.Exit. Code 2 cancels the close and leaves the form open.
                    switch (CloseApplicationValidateDataIsChanged())
                    {
                        case 1:
                            if (OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon)
                            {
                                m_TrayIcon.Visible = false;
                            }
                            else
                            {
                                Environment.Exit(0);
                            }
                            break;
                        case 2:
                            e.Cancel = true;
                            break;
                        case 3:
                            if (OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon)
                            {
                                m_TrayIcon.Visible = false;
                            }
                            else
                            {
                                Environment.Exit(0);
                            }
                            break;
                    }
                }
            }
        }

        /// <summary>
        /// Saves the current panel's settings without asking, and only when that panel's own change
        /// check reports a change. For m_iCurrentShowID 1, SendSetEndSaveSeting runs on the meter
        /// panel; for 9, OptionSetSaveSeting runs; any other id does nothing.
        /// </summary>
        private void MinNotifyShowSaveSet()
        {
            switch (m_iCurrentShowID)
            {
                case 1:
                    if (m_MinitypeDataMeterSet.EquipmentSetingIsChanged())
                    {
                        m_MinitypeDataMeterSet.SendSetEndSaveSeting();
                    }
                    break;
                case 9:
                    if (m_OptionSetWnd.OptionSetIsChanged())
                    {
                        m_OptionSetWnd.OptionSetSaveSeting();
                    }
                    break;
            }
        }

        /// <summary>
        /// Returns a three-way code read by both close paths: 1 means leaving may go ahead, 2 means
        /// stay, and 3 means the current panel had nothing to check; callers treat 1 and 3 alike.
        /// For ids 1 and 9 the panel's own method decides, with true giving 1 and false giving 2.
        /// Every id other than 1, 2 and 9, including the 0 set by InvalidChildWindow, returns 3.
        /// </summary>
        private int CloseApplicationValidateDataIsChanged()
        {
            switch (m_iCurrentShowID)
            {
                case 1:
                    if (m_MinitypeDataMeterSet.MinitypeDataSetSetingChengedIsSave())
                    {
                        return 1;
                    }
                    else
                    {
                        return 2;
                    }
                case 2:
                    // Passes the model comment text and the system-time checkbox to
                    // CheckLR5092SettingsChange and prompts only when it reports a change. OK
                    // sends the settings with SendAllMessageToPC and returns 1, Cancel returns 2,
                    // and No discards them and returns 1. Any other dialog result, or no change at
                    // all, leaves through break and returns 3.
                    if (LR5092.LR5092CollectorSet.CheckLR5092SettingsChange(m_DataCollectorSet.TxtModelComment.Text,
                        m_DataCollectorSet.ChkSytemTimeSame.Checked))
                    {
                        IDataCollectorSetIsSave iDataCollectorSetIsSave = new IDataCollectorSetIsSave();
                        DialogResult diaRs = iDataCollectorSetIsSave.ShowDialog();
                        if (diaRs == DialogResult.OK)
                        {
                            SendAllMessageToPC();
                            return 1;
                        }
                        else if (diaRs == DialogResult.Cancel)
                        {
                            return 2;
                        }
                        else if (diaRs == DialogResult.No)
                        {
                            return 1; // 既关闭界面程序即可.
                        }
                    }
                    break;
                case 9:
                    if (m_OptionSetWnd.OptionSetChangedIsSave())
                    {
                        return 1;
                    }
                    else
                    {
                        return 2;
                    }
            }

            return 3;
        }

        /// <summary>
        /// Adds every content panel to the form once, resets m_iCurrentShowID and m_iShowHelpWndID
        /// to 0, and sets the title from the same resource key as the tray tooltip. Panels are
        /// placed at fixed points rather than laid out: the navigation strip sits at (0,0), and the
        /// rest start at y 55 or, for the lower row, y 125. Their x is 0 for the left column and
        /// 218 for the right, and panels sharing a point overlap, so only their Visible flags
        /// decide which one shows.
        /// </summary>
        private void InvalidChildWindow()
        {
            m_iCurrentShowID = 0;
            m_iShowHelpWndID = 0;
            m_NavigationCote.Parent = this;
            m_NavigationCote.Location = new Point(0, 0);
            this.Controls.Add(m_NavigationCote);
            // Only the navigation strip and m_DefaultShowWindow start visible; every panel added
            // after them starts hidden.
            m_NavigationCote.Visible = true;
            m_DefaultShowWindow.Parent = this;
            m_DefaultShowWindow.Location = new Point(0, 55);
            this.Controls.Add(m_DefaultShowWindow);
            m_DefaultShowWindow.Visible = true;
            m_MinitypeDataMeterSetNullEquipmentWnd.Parent = this;
            m_MinitypeDataMeterSetNullEquipmentWnd.Location = new Point(218, 55);
            this.Controls.Add(m_MinitypeDataMeterSetNullEquipmentWnd);
            m_MinitypeDataMeterSetNullEquipmentWnd.Visible = false;
            m_MinitypeDataMeterSetEquipmentShow.Parent = this;
            m_MinitypeDataMeterSetEquipmentShow.Location = new Point(0, 55);
            this.Controls.Add(m_MinitypeDataMeterSetEquipmentShow);
            m_MinitypeDataMeterSetEquipmentShow.Visible = false;
            m_MinitypeDataMeterSet.Parent = this;
            m_MinitypeDataMeterSet.Location = new Point(218, 55);
            this.Controls.Add(m_MinitypeDataMeterSet);
            m_MinitypeDataMeterSet.Visible = false;
            m_MinitypeDataMeterReadEquipmentShow.Parent = this;
            m_MinitypeDataMeterReadEquipmentShow.Location = new Point(0, 125);
            this.Controls.Add(m_MinitypeDataMeterReadEquipmentShow);
            m_MinitypeDataMeterReadEquipmentShow.Visible = false;
            m_MinitypeDataMeterReadNullEquipmentExplain.Parent = this;
            m_MinitypeDataMeterReadNullEquipmentExplain.Location = new Point(0, 55);
            this.Controls.Add(m_MinitypeDataMeterReadNullEquipmentExplain);
            m_MinitypeDataMeterReadNullEquipmentExplain.Visible = false;
            m_MinitypeDataMeterReadNullEquipmentShow.Parent = this;
            m_MinitypeDataMeterReadNullEquipmentShow.Location = new Point(218, 125);
            this.Controls.Add(m_MinitypeDataMeterReadNullEquipmentShow);
            m_MinitypeDataMeterReadNullEquipmentShow.Visible = false;
            m_MinitypeDataMeterReadSelectEquipmentExplain.Parent = this;
            m_MinitypeDataMeterReadSelectEquipmentExplain.Location = new Point(0, 55);
            this.Controls.Add(m_MinitypeDataMeterReadSelectEquipmentExplain);
            m_MinitypeDataMeterReadSelectEquipmentExplain.Visible = false;
            m_MinitypeDataMeterReadSelectEquipmentExplainTwo.Parent = this;
            m_MinitypeDataMeterReadSelectEquipmentExplainTwo.Location = new Point(0, 55);
            this.Controls.Add(m_MinitypeDataMeterReadSelectEquipmentExplainTwo);
            m_MinitypeDataMeterReadSelectEquipmentExplainTwo.Visible = false;
            m_MinitypeDataMeterReadSelectEquipment.Parent = this;
            m_MinitypeDataMeterReadSelectEquipment.Location = new Point(218, 125);
            this.Controls.Add(m_MinitypeDataMeterReadSelectEquipment);
            m_MinitypeDataMeterReadSelectEquipment.Visible = false;
            m_MinitypeDataMeterReadSelectEquipmentTwo.Parent = this;
            m_MinitypeDataMeterReadSelectEquipmentTwo.Location = new Point(218, 125);
            this.Controls.Add(m_MinitypeDataMeterReadSelectEquipmentTwo);
            m_MinitypeDataMeterReadSelectEquipmentTwo.Visible = false;
            m_MinitypeDataMeterReadSaveMethod.Parent = this;
            m_MinitypeDataMeterReadSaveMethod.Location = new Point(0, 55);
            this.Controls.Add(m_MinitypeDataMeterReadSaveMethod);
            m_MinitypeDataMeterReadSaveMethod.Visible = false;
            // These two get a Parent and a Location but no Controls.Add and no Visible assignment.
            // Setting Parent already puts a control into this.Controls, so they are children like
            // the rest but keep whatever visibility they were created with.
            m_MinitypeDataMeterReadEnd.Parent = this;
            m_MinitypeDataMeterReadEnd.Location = new Point(0, 55);
            m_MinitypeDataMeterReadEndTwo.Parent = this;
            m_MinitypeDataMeterReadEndTwo.Location = new Point(0, 55);
            m_DataCollectorSetNullEquipmentWnd.Parent = this;
            m_DataCollectorSetNullEquipmentWnd.Location = new Point(218, 55);
            this.Controls.Add(m_DataCollectorSetNullEquipmentWnd);
            m_DataCollectorSetNullEquipmentWnd.Visible = false;
            m_DataCollectorSetEquipmentShow.Parent = this;
            m_DataCollectorSetEquipmentShow.Location = new Point(0, 55);
            this.Controls.Add(m_DataCollectorSetEquipmentShow);
            m_DataCollectorSetEquipmentShow.Visible = false;
            m_DataCollectorSet.Parent = this;
            m_DataCollectorSet.Location = new Point(218, 55);
            this.Controls.Add(m_DataCollectorSet);
            m_DataCollectorSet.Visible = false;
            m_DataCollectorReadEquipmentShow.Parent = this;
            m_DataCollectorReadEquipmentShow.Location = new Point(0, 125);
            this.Controls.Add(m_DataCollectorReadEquipmentShow);
            m_DataCollectorReadEquipmentShow.Visible = false;
            m_DataCollectorReadNullEquipmentExplain.Parent = this;
            m_DataCollectorReadNullEquipmentExplain.Location = new Point(0, 55);
            this.Controls.Add(m_DataCollectorReadNullEquipmentExplain);
            m_DataCollectorReadNullEquipmentExplain.Visible = false;
            m_DataCollectorReadNullEquipmentShow.Parent = this;
            m_DataCollectorReadNullEquipmentShow.Location = new Point(218, 125);
            this.Controls.Add(m_DataCollectorReadNullEquipmentShow);
            m_DataCollectorReadNullEquipmentShow.Visible = false;
            m_DataCollectorReadSelectEquipmentExplain.Parent = this;
            m_DataCollectorReadSelectEquipmentExplain.Location = new Point(0, 55);
            this.Controls.Add(m_DataCollectorReadSelectEquipmentExplain);
            m_DataCollectorReadSelectEquipmentExplain.Visible = false;
            m_DataCollectorReadSelectEquipment.Parent = this;
            m_DataCollectorReadSelectEquipment.Location = new Point(218, 125);
            this.Controls.Add(m_DataCollectorReadSelectEquipment);
            m_DataCollectorReadSelectEquipment.Visible = false;
            m_DataCollectorReadSelectEquipmentTwo.Parent = this;
            m_DataCollectorReadSelectEquipmentTwo.Location = new Point(218, 125);
            this.Controls.Add(m_DataCollectorReadSelectEquipmentTwo);
            m_DataCollectorReadSelectEquipmentTwo.Visible = false;
            m_DataCollectorReadSaveMethod.Parent = this;
            m_DataCollectorReadSaveMethod.Location = new Point(0, 55);
            this.Controls.Add(m_DataCollectorReadSaveMethod);
            m_DataCollectorReadSaveMethod.Visible = false;
            m_DataCollectorReadEnd.Parent = this;
            m_DataCollectorReadEnd.Location = new Point(0, 55);
            this.Controls.Add(m_DataCollectorReadEnd);
            m_DataCollectorReadEnd.Visible = false;
            // The SD-card, data-view and clear-up panels all share the left-column origins (0,55)
            // or (0,125), so they lie on top of one another and of the earlier left-column panels.
            m_SDCardSetSelect.Parent = this;
            m_SDCardSetSelect.Location = new Point(0, 55);
            this.Controls.Add(m_SDCardSetSelect);
            m_SDCardSetSelect.Visible = false;
            m_SDCardSetManipulate.Parent = this;
            m_SDCardSetManipulate.Location = new Point(0, 55);
            this.Controls.Add(m_SDCardSetManipulate);
            m_SDCardSetManipulate.Visible = false;
            m_SDCardReadAppintFile.Parent = this;
            m_SDCardReadAppintFile.Location = new Point(0, 55);
            this.Controls.Add(m_SDCardReadAppintFile);
            m_SDCardReadAppintFile.Visible = false;
            m_SDCardReadDataSelect.Parent = this;
            m_SDCardReadDataSelect.Location = new Point(0, 55);
            this.Controls.Add(m_SDCardReadDataSelect);
            m_SDCardReadDataSelect.Visible = false;
            m_SDCardReadDataSelectTwo.Parent = this;
            m_SDCardReadDataSelectTwo.Location = new Point(0, 55);
            this.Controls.Add(m_SDCardReadDataSelectTwo);
            m_SDCardReadDataSelectTwo.Visible = false;
            m_SDCardReadSelectSaveMethod.Parent = this;
            m_SDCardReadSelectSaveMethod.Location = new Point(0, 55);
            this.Controls.Add(m_SDCardReadSelectSaveMethod);
            m_SDCardReadSelectSaveMethod.Visible = false;
            m_SDCardReadEnd.Parent = this;
            m_SDCardReadEnd.Location = new Point(0, 55);
            this.Controls.Add(m_SDCardReadEnd);
            m_SDCardReadEnd.Visible = false;
            m_SeeDataWnd.Parent = this;
            m_SeeDataWnd.Location = new Point(0, 55);
            this.Controls.Add(m_SeeDataWnd);
            m_SeeDataWnd.Visible = false;
            m_ClearUpOperateCaput.Parent = this;
            m_ClearUpOperateCaput.Location = new Point(0, 55);
            this.Controls.Add(m_ClearUpOperateCaput);
            m_ClearUpOperateCaput.Visible = false;
            m_ClearUpCopy.Parent = this;
            m_ClearUpCopy.Location = new Point(0, 125);
            this.Controls.Add(m_ClearUpCopy);
            m_ClearUpCopy.Visible = false;
            m_ClearUpDelete.Parent = this;
            m_ClearUpDelete.Location = new Point(0, 125);
            this.Controls.Add(m_ClearUpDelete);
            m_ClearUpDelete.Visible = false;
            m_ClearUpMove.Parent = this;
            m_ClearUpMove.Location = new Point(0, 125);
            this.Controls.Add(m_ClearUpMove);
            m_ClearUpMove.Visible = false;
            m_ClearUpSynthesize.Parent = this;
            m_ClearUpSynthesize.Location = new Point(0, 125);
            this.Controls.Add(m_ClearUpSynthesize);
            m_ClearUpSynthesize.Visible = false;
            m_ClearUpCut.Parent = this;
            m_ClearUpCut.Location = new Point(0, 125);
            this.Controls.Add(m_ClearUpCut);
            m_ClearUpCut.Visible = false;
            // m_OptionSetWnd is the panel that MinNotifyShowSaveSet and
            // CloseApplicationValidateDataIsChanged check when m_iCurrentShowID is 9. It starts
            // hidden like the others.
            m_OptionSetWnd.Parent = this;
            m_OptionSetWnd.Location = new Point(0, 55);
            this.Controls.Add(m_OptionSetWnd);
            m_OptionSetWnd.Visible = false;
            this.Text = rm.GetString("Res_InvalidChildWindow");
        }
    }
}
