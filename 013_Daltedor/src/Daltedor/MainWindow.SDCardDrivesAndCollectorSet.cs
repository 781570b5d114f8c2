/*
 * Shows and stores LR5092 SD card and data collector settings on the main form, and reacts to
 * removable drives being plugged in or pulled out. SD card entries are written into grid rows, and
 * the shared LRSettingsXML list is copied entry by entry into a serializable object that is
 * written to SET.xml, with the result reported through FileSuccess. WndProc handles
 * WM_DEVICECHANGE to rebuild the drive combo box. When the volume at LR5092SDCardSet._path is
 * removed from the SD card reading screen, it uses IO and ShowOrHideChildWindowMain to return to
 * the SD card selection screen. Picking a device row either shows cached settings or starts
 * background threads, and BindMemoryDataSource fills the settings grid through Invoke from the
 * static LR5092CollectorSet data.
 */
using System;
using System.Data;
using System.Windows.Forms;
using LR5092;
using System.Resources;
using System.IO;
using Microsoft.VisualBasic.Devices;
using System.Runtime.InteropServices;
using System.Threading;


namespace Daltedor
{
    public partial class MainWindow : Form
    {
        /// <summary>
        /// LR5092機型顯示方式
        /// </summary>
        public void AssignmentDgvsXml(DataGridView dgv, int index, SDSetXml lr5000Settings)
        {
            // Fills columns 3 to 12 of the existing row at index from one SD card setting entry,
            // and leaves columns 0 to 2 unchanged. The row must already exist. The helper instance
            // only turns the stored codes for interval, start method and stop method into display
            // text.
            LR5092SDCardSet lr5092Sdcard = new LR5092SDCardSet();
            // The shown number is one-based, so the entry at index 0 appears as 1.
            dgv.Rows[index].Cells[3].Value = index + 1;
            // ModuleNum is stored as a code and passed through PublicClass.ConvertOption to get
            // the text shown in the grid.
            dgv.Rows[index].Cells[4].Value = PublicClass.ConvertOption(lr5000Settings.ModuleNum);
            dgv.Rows[index].Cells[5].Value = lr5000Settings.Serial.ToString();
            dgv.Rows[index].Cells[6].Value = lr5000Settings.ModuleComment;
            dgv.Rows[index].Cells[7].Value = lr5000Settings.CH1.CHComment;
            dgv.Rows[index].Cells[8].Value = lr5000Settings.CH2.CHComment;
            dgv.Rows[index].Cells[9].Value = lr5092Sdcard.IntervalSec(lr5000Settings.IntervalSec);
            dgv.Rows[index].Cells[10].Value = lr5092Sdcard.RecStartMethod(lr5000Settings.Recstar);
            dgv.Rows[index].Cells[11].Value = lr5092Sdcard.RecStopMethod(lr5000Settings.Recstop);
            // RecMode is used directly as an index into the array from GetRecMode, so a value
            // outside that array throws IndexOutOfRangeException here. Nothing in this method
            // catches it.
            dgv.Rows[index].Cells[12].Value = LR5092CollectorSet.GetRecMode()[lr5000Settings.RecMode].RecordMod;
        }

        /// <summary>
        /// LR5092重新更新檔
        /// </summary>
        public void sendsXML()
        {
            // Any exception in the copy or the write ends in the catch below, which only clears
            // FileSuccess. No message is shown, so a caller must read FileSuccess after the call
            // to learn whether SET.xml was written.
            try
            {

                // objset collects one new SDSetXml per stored entry and is filled completely
                // before the serializer is called. A failure inside the loop therefore happens
                // before anything is written by this call.
                LR5092SetSDXml objset = new LR5092SetSDXml();
                SDSetXml mxmlset;
                // Entries are walked in list order, so they keep their positions in SET.xml. An
                // empty list still reaches the serializer, which writes an SDList with no entries,
                // and FileSuccess is set to true.
                for (int i = 0; i < LR5092SDCardSet.LRSettingsXML.Count; i++)
                {

                    SDSetXml m_SDSetXml = new SDSetXml();
                    mxmlset = new SDSetXml();
                    // Each item of LRSettingsXML is cast to SDSetXml. An item of any other type
                    // throws InvalidCastException, and the whole write fails.
                    mxmlset = (SDSetXml)LR5092SDCardSet.LRSettingsXML[i];
                    // SetNum is not taken from the source entry: every written entry gets the
                    // total count. With three stored entries, each one carries SetNum = 3.
                    m_SDSetXml.SetNum = LR5092SDCardSet.LRSettingsXML.Count;
                    m_SDSetXml.ModuleNum = mxmlset.ModuleNum;
                    m_SDSetXml.Serial = mxmlset.Serial;
                    m_SDSetXml.ModuleComment = mxmlset.ModuleComment;
                    m_SDSetXml.AutoDispOff = mxmlset.AutoDispOff;
                    m_SDSetXml.Recstar = mxmlset.Recstar;
                    m_SDSetXml.RecstartTime = mxmlset.RecstartTime;
                    m_SDSetXml.Recstop = mxmlset.Recstop;
                    m_SDSetXml.RecstopTime = mxmlset.RecstopTime;
                    m_SDSetXml.RecMode = mxmlset.RecMode;
                    m_SDSetXml.IntervalSec = mxmlset.IntervalSec;
                    m_SDSetXml.LR5092_SendComment = mxmlset.LR5092_SendComment;
                    m_SDSetXml.SaveLastData = mxmlset.SaveLastData;
                    m_SDSetXml.SaveHour = mxmlset.SaveHour;

                    // Channel values are assigned member by member into the CH1 object that the
                    // new SDSetXml already holds; no channel reference is shared with the source.
                    // If CH1, its ScalingSetting or its Alarm is null on either side, the
                    // NullReferenceException lands in the catch.
                    m_SDSetXml.CH1.Enabled = mxmlset.CH1.Enabled;
                    m_SDSetXml.CH1.CHComment = mxmlset.CH1.CHComment;
                    m_SDSetXml.CH1.Range = mxmlset.CH1.Range;
                    m_SDSetXml.CH1.Filter = mxmlset.CH1.Filter;
                    m_SDSetXml.CH1.PreheatSec = mxmlset.CH1.PreheatSec;
                    m_SDSetXml.CH1.ScalingSetting.Enabeled = mxmlset.CH1.ScalingSetting.Enabeled;
                    m_SDSetXml.CH1.ScalingSetting.A = mxmlset.CH1.ScalingSetting.A;
                    m_SDSetXml.CH1.ScalingSetting.B = mxmlset.CH1.ScalingSetting.B;
                    m_SDSetXml.CH1.ScalingSetting.Exp = mxmlset.CH1.ScalingSetting.Exp;
                    m_SDSetXml.CH1.ScalingSetting.UintString = mxmlset.CH1.ScalingSetting.UintString;
                    m_SDSetXml.CH1.ScalingSetting.DpPoiint = mxmlset.CH1.ScalingSetting.DpPoiint;
                    m_SDSetXml.CH1.ScalingSetting.SourceData1 = mxmlset.CH1.ScalingSetting.SourceData1;
                    m_SDSetXml.CH1.ScalingSetting.SourceData2 = mxmlset.CH1.ScalingSetting.SourceData2;
                    m_SDSetXml.CH1.ScalingSetting.DestinationData1 = mxmlset.CH1.ScalingSetting.DestinationData1;
                    m_SDSetXml.CH1.ScalingSetting.DestinationData2 = mxmlset.CH1.ScalingSetting.DestinationData2;
                    m_SDSetXml.CH1.ScalingSetting.SettingMethod = mxmlset.CH1.ScalingSetting.SettingMethod;
                    m_SDSetXml.CH1.UintString = mxmlset.CH1.UintString;
                    m_SDSetXml.CH1.Alarm.Enabled = mxmlset.CH1.Alarm.Enabled;
                    m_SDSetXml.CH1.Alarm.HiLimt = mxmlset.CH1.Alarm.HiLimt;
                    m_SDSetXml.CH1.Alarm.LoLimit = mxmlset.CH1.Alarm.LoLimit;
                    m_SDSetXml.CH1.Alarm.Output = mxmlset.CH1.Alarm.Output;

                    // CH2 gets the same member-by-member copy as CH1, including the nested scaling
                    // and alarm parts. A member added to the channel type has to be added to both
                    // blocks, or it will be missing from SET.xml.
                    m_SDSetXml.CH2.Enabled = mxmlset.CH2.Enabled;
                    m_SDSetXml.CH2.CHComment = mxmlset.CH2.CHComment;
                    m_SDSetXml.CH2.Range = mxmlset.CH2.Range;
                    m_SDSetXml.CH2.Filter = mxmlset.CH2.Filter;
                    m_SDSetXml.CH2.PreheatSec = mxmlset.CH2.PreheatSec;
                    m_SDSetXml.CH2.ScalingSetting.Enabeled = mxmlset.CH2.ScalingSetting.Enabeled;
                    m_SDSetXml.CH2.ScalingSetting.A = mxmlset.CH2.ScalingSetting.A;
                    m_SDSetXml.CH2.ScalingSetting.B = mxmlset.CH2.ScalingSetting.B;
                    m_SDSetXml.CH2.ScalingSetting.Exp = mxmlset.CH2.ScalingSetting.Exp;
                    m_SDSetXml.CH2.ScalingSetting.UintString = mxmlset.CH2.ScalingSetting.UintString;
                    m_SDSetXml.CH2.ScalingSetting.DpPoiint = mxmlset.CH2.ScalingSetting.DpPoiint;
                    m_SDSetXml.CH2.ScalingSetting.SourceData1 = mxmlset.CH2.ScalingSetting.SourceData1;
                    m_SDSetXml.CH2.ScalingSetting.SourceData2 = mxmlset.CH2.ScalingSetting.SourceData2;
                    m_SDSetXml.CH2.ScalingSetting.DestinationData1 = mxmlset.CH2.ScalingSetting.DestinationData1;
                    m_SDSetXml.CH2.ScalingSetting.DestinationData2 = mxmlset.CH2.ScalingSetting.DestinationData2;
                    m_SDSetXml.CH2.ScalingSetting.SettingMethod = mxmlset.CH2.ScalingSetting.SettingMethod;
                    m_SDSetXml.CH2.UintString = mxmlset.CH2.UintString;
                    m_SDSetXml.CH2.Alarm.Enabled = mxmlset.CH2.Alarm.Enabled;
                    m_SDSetXml.CH2.Alarm.HiLimt = mxmlset.CH2.Alarm.HiLimt;
                    m_SDSetXml.CH2.Alarm.LoLimit = mxmlset.CH2.Alarm.LoLimit;
                    m_SDSetXml.CH2.Alarm.Output = mxmlset.CH2.Alarm.Output;
                    objset.SDList.Add(m_SDSetXml);

                }
                // The serializer writes objset, typed LR5092SetSDXml, as SET.xml inside the folder
                // that PublicClass.GetApplicationPath returns for "SD".
                LR5092XmlSerializer<LR5092SetSDXml> m_LR5092Xml = new LR5092XmlSerializer<LR5092SetSDXml>();
                m_LR5092Xml.SerializerSDCardSetData(PublicClass.GetApplicationPath("SD") + "\\SET.xml", objset);//當前系統+自定義路徑+檔案名稱
                // FileSuccess becomes true only after the serializer returns without throwing.
                FileSuccess = true;

            }
            catch
            {
                FileSuccess = false;
            }

        }

        

  

        /// <summary>
        /// 設備連接狀態監控
        /// </summary>
        /// <param name="m"></param>
        protected override void WndProc(ref Message m)
        {
            
            // The drive list is read once per message and reused by every branch below. All combo
            // refills within one message therefore see the same snapshot of drives.
            DriveInfo[] drives = DriveInfo.GetDrives();

            #region 設備USB接入事件處理
            // Exceptions in the device-change handling are shown in a message box. base.WndProc
            // still runs at the end for every message, including WM_DEVICECHANGE.
            try
            {
                #region 設備USB接入事件處理

                if (m.Msg == LR5092.LR5092SDCardSet.USBIdentify.WM_DEVICECHANGE)
                {
                    // For WM_DEVICECHANGE, WParam carries the event code. Only arrival and
                    // remove-complete change the form; the other listed codes do nothing.
                    switch (m.WParam.ToInt32())
                    {
                        case LR5092.LR5092SDCardSet.USBIdentify.DBT_DEVICEARRIVAL:             //插入設備
                            // On arrival the combo is rebuilt from scratch rather than appended
                            // to, so a drive that is already listed is not added twice.
                            m_SDCardSetSelect.m_SDCShowDiskComboBox.Items.Clear();
                            foreach (DriveInfo di in drives)
                            {

                                // A drive is listed only if it is reported as removable, is not A:
                                // or B: (compared in lower case), and IsReady is true. A removable
                                // drive with no medium inserted is therefore skipped.
                                if (di.DriveType == DriveType.Removable && !(di.Name.ToLower().Equals("a:\\") || di.Name.ToLower().Equals("b:\\")) && di.IsReady)
                                {
                                    string stringName = "";
                                    int inIndex = -1;

                                    // Drive names have the form "E:\". IndexOf finds the backslash
                                    // at position 2, Substring keeps "E:", and the item becomes
                                    // "E:()", the same form that IO returns.
                                    inIndex = di.Name.IndexOf('\\');
                                    stringName = di.Name.Substring(0, inIndex);
                                    m_SDCardSetSelect.m_SDCShowDiskComboBox.Items.Add(stringName + "()");
                                    // Setting SelectedIndex to 0 after each added drive keeps the
                                    // first listed drive selected. With no matching drive, the
                                    // combo stays empty with nothing selected.
                                    m_SDCardSetSelect.m_SDCShowDiskComboBox.SelectedIndex = 0;
                                }
                            }
                            break;
                        case LR5092.LR5092SDCardSet.USBIdentify.DBT_CONFIGCHANGECANCELED:
                            break;

                        case LR5092.LR5092SDCardSet.USBIdentify.DBT_CONFIGCHANGED:
                            break;
                        case LR5092.LR5092SDCardSet.USBIdentify.DBT_CUSTOMEVENT:
                            break;
                        case LR5092.LR5092SDCardSet.USBIdentify.DBT_DEVICEQUERYREMOVE:         //阻止拔出設備 
                        case LR5092.LR5092SDCardSet.USBIdentify.DBT_DEVICEQUERYREMOVEFAILED:   //取消要拔出設備 
                        case LR5092.LR5092SDCardSet.USBIdentify.DBT_DEVICEREMOVEPENDING:       //拔出設備前給發送這個，還沒有拔出的設備
                            break;
                        case LR5092.LR5092SDCardSet.USBIdentify.DBT_DEVICEREMOVECOMPLETE:      //移除設備
                            // On removal the combo is emptied and its text cleared. It is refilled
                            // below only while the SD card reading screen is current, so on any
                            // other screen it stays empty after a card is pulled.
                            m_SDCardSetSelect.m_SDCShowDiskComboBox.Items.Clear();
                            m_SDCardSetSelect.m_SDCShowDiskComboBox.Text = "";
          
                            // Only when m_iCurrentShowID equals SDCardReadAppintFile does the code
                            // look at which volume went away.
                            if (m_iCurrentShowID == (int)DataStructFile.DataStruct.AllWindow.SDCardReadAppintFile)//動態監控
                            {
                                // LParam points to a DEV_BROADCAST_HDR, whose device type field
                                // sits at byte offset 4, after the size field. Only volume
                                // notifications are read further as DEV_BROADCAST_VOLUME.
                                int devType = Marshal.ReadInt32(m.LParam, 4);
                                if (devType == LR5092.LR5092SDCardSet.USBIdentify.DBT_DEVTYP_VOLUME)
                                {
                                    LR5092.LR5092SDCardSet.USBIdentify.DEV_BROADCAST_VOLUME vol;
                                    vol = (LR5092.LR5092SDCardSet.USBIdentify.DEV_BROADCAST_VOLUME)Marshal.PtrToStructure(m.LParam, typeof(LR5092.LR5092SDCardSet.USBIdentify.DEV_BROADCAST_VOLUME));
                                    // dbcv_unitmask has one bit per drive letter, with bit 0 for
                                    // A. ToString("x") gives lower-case hex: a mask of 0x10
                                    // becomes "10", which IO maps to "E:()". The text is kept in
                                    // the shared USBIdentify.ID.
                                    LR5092.LR5092SDCardSet.USBIdentify.ID = vol.dbcv_unitmask.ToString("x");
                                    // When the removed volume's "X:()" text equals
                                    // LR5092SDCardSet._path, the form switches to the SD card
                                    // selection screen. The combo is then refilled with the drives
                                    // still present.
                                    if (IO(LR5092.LR5092SDCardSet.USBIdentify.ID) == LR5092.LR5092SDCardSet._path)
                                    {
                                        ShowOrHideChildWindowMain();
                                        foreach (DriveInfo di in drives)
                                        {
                                            if (di.DriveType == DriveType.Removable && !(di.Name.ToLower().Equals("a:\\") || di.Name.ToLower().Equals("b:\\")) && di.IsReady)
                                            {
                                                string stringName = "";
                                                int inIndex = -1;

                                                inIndex = di.Name.IndexOf('\\');
                                                stringName = di.Name.Substring(0, inIndex);
                                                m_SDCardSetSelect.m_SDCShowDiskComboBox.Items.Add(stringName + "()");
                                                m_SDCardSetSelect.m_SDCShowDiskComboBox.SelectedIndex = 0;
                                            }
                                        }
                                    }
                                    else
                                    {

                                        // When some other volume was removed, the combo is
                                        // refilled with the remaining drives and the current
                                        // screen stays as it is.
                                        foreach (DriveInfo di in drives)
                                        {

                                            if (di.DriveType == DriveType.Removable && !(di.Name.ToLower().Equals("a:\\") || di.Name.ToLower().Equals("b:\\")) && di.IsReady)
                                            {

                                                string stringName = "";
                                                int inIndex = -1;

                                                inIndex = di.Name.IndexOf('\\');
                                                stringName = di.Name.Substring(0, inIndex);
                                                m_SDCardSetSelect.m_SDCShowDiskComboBox.Items.Add(stringName + "()");
                                                m_SDCardSetSelect.m_SDCShowDiskComboBox.SelectedIndex = 0;
                                                // For each listed drive this check repeats the outer
                                                // conditions, reads the same broadcast again and
                                                // compares it against _path once more. When they
                                                // differ, continue only moves on to the next drive.
                                                if (m_iCurrentShowID == (int)DataStructFile.DataStruct.AllWindow.SDCardReadAppintFile && devType == LR5092.LR5092SDCardSet.USBIdentify.DBT_DEVTYP_VOLUME)
                                                {

                                                    vol = (LR5092.LR5092SDCardSet.USBIdentify.DEV_BROADCAST_VOLUME)Marshal.PtrToStructure(m.LParam, typeof(LR5092.LR5092SDCardSet.USBIdentify.DEV_BROADCAST_VOLUME));
                                                    LR5092.LR5092SDCardSet.USBIdentify.ID = vol.dbcv_unitmask.ToString("x");
                                                    if (IO(LR5092.LR5092SDCardSet.USBIdentify.ID) == LR5092.LR5092SDCardSet._path)
                                                    {
                                                        ShowOrHideChildWindowMain();
                                                    }
                                                    else
                                                    {
                                                        continue;
                                                    }
                                                }
                                            }


                                        }
                                    }
                                }

                            }


                            break;
                    }

                }
                #endregion

            }
            catch (Exception ex)
            {

                MessageBox.Show(ex.Message);
            }
            #endregion

            // Passing every message on after the custom handling lets the Form carry out its
            // default processing. Without this call, the window's normal message handling would
            // stop.
            base.WndProc(ref m);
        }

        /// <summary>
        /// Maps the hex text of a one-bit unit mask to the combo form "X:()", stores it in the
        /// shared USBIdentify.Value and returns it. Each case is a single bit, from "1" for A up to
        /// "2000000" for Z. A mask with several bits set, such as "18" for D and E together,
        /// matches no case, so Value keeps and returns whatever it held before.
        /// </summary>
        public string IO(string ff)
        {
            string strID = ff;
            switch (strID)
            {
                case "1":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "A:()";
                    break;
                case "2":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "B:()";
                    break;
                case "4":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "C:()";
                    break;
                case "8":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "D:()";
                    break;
                case "10":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "E:()";
                    break;
                case "20":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "F:()";
                    break;
                case "40":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "G:()";
                    break;
                case "80":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "H:()";
                    break;
                case "100":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "I:()";
                    break;
                case "200":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "J:()";
                    break;
                case "400":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "K:()";
                    break;
                case "800":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "L:()";
                    break;
                case "1000":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "M:()";
                    break;
                case "2000":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "N:()";
                    break;
                case "4000":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "O:()";
                    break;
                case "8000":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "P:()";
                    break;
                case "10000":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "Q:()";
                    break;
                case "20000":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "R:()";
                    break;
                case "40000":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "S:()";
                    break;
                case "80000":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "T:()";
                    break;
                case "100000":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "U:()";
                    break;
                case "200000":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "V:()";
                    break;
                case "400000":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "W:()";
                    break;
                case "800000":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "X:()";
                    break;
                case "1000000":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "Y:()";
                    break;
                case "2000000":
                    LR5092.LR5092SDCardSet.USBIdentify.Value = "Z:()";
                    break;

            }
            return LR5092.LR5092SDCardSet.USBIdentify.Value;
        }
        /// <summary>
        /// Goes to the SD card selection screen. It hides the SD card setting dialogs that are open
        /// and every other panel of the main form, then makes only m_SDCardSetSelect visible.
        /// WndProc calls it when the volume matching _path is removed while the SD card reading
        /// screen is shown.
        /// </summary>
        public void ShowOrHideChildWindowMain()
        {
            // Open forms are matched by Name. For each match, the dialog instance held by
            // m_SDCardSetManipulate or its edit dialog is hidden, not the form object from the
            // loop.
            foreach (Form form in Application.OpenForms)
            {
                if (form.Name == "ISDCardSetEdit")//SD卡設定編輯界面
                {
                    m_SDCardSetManipulate.edit.Visible = false;
                }
                else if (form.Name == "IDataCollectorSetDel")//  SD卡設定刪除
                {
                    m_SDCardSetManipulate.SDdelete.Visible = false;
                }
                else if (form.Name == "ISDCardSetAddToMax")// SD卡設定ADD
                {
                    m_SDCardSetManipulate.m_ISDCardSetAddToMax.Visible = false;
                }
                else if (form.Name == "ISDCardSetAlarmSeting")//  SD卡設定警報值設定
                {
                    m_SDCardSetManipulate.edit.SetAlarm.Visible = false;
                }
                else if (form.Name == "ISDCardSetScalingSeting")//  SD卡設定比例尺
                {
                    m_SDCardSetManipulate.edit.SetScalingSeting.Visible = false;
                }
                else if (form.Name == "ISDCardSetConsultMDMSeting")//  SD卡設定詢問下一個    感測機
                {
                    m_SDCardSetManipulate.edit.SetConsultMDMSeting.Visible = false;
                }
            }

            // Every panel is hidden one by one. A panel added to the main form must also be listed
            // here, or it will stay visible over the SD card selection screen.
            m_DefaultShowWindow.Visible = false;

            //詢問計測器-設定(機器ID01) 錯誤界面
            m_MinitypeDataMeterSetNullEquipmentWnd.Visible = false;

             //詢問計測器-設定-顯示設備信息 界面 
            m_MinitypeDataMeterSetEquipmentShow.Visible = false;

            //詢問計測器-設定 界面 
            m_MinitypeDataMeterSet.Visible = false;

             //詢問計測器-讀取-顯示設備信息 界面
             m_MinitypeDataMeterReadEquipmentShow.Visible = false;

             //詢問計測器-讀取(機器ID02) 錯誤界面
             m_MinitypeDataMeterReadNullEquipmentExplain.Visible = false;

            //詢問計測器-讀取(機器ID01) 錯誤界面
            m_MinitypeDataMeterReadNullEquipmentShow.Visible = false;

            //詢問計測器-讀取(機器ID02) 設備界面
              m_MinitypeDataMeterReadSelectEquipmentExplain.Visible = false;

            //詢問計測器-讀取(機器ID01) 設備界面
              m_MinitypeDataMeterReadSelectEquipmentExplainTwo.Visible = false;

            //詢問計測器-讀取(機器ID01);(冷啟動方式) 設備界面
              m_MinitypeDataMeterReadSelectEquipment.Visible = false;

            //詢問計測器-讀取(機器ID01);(冷啟動方式02) 設備界面
            m_MinitypeDataMeterReadSelectEquipmentTwo.Visible = false;

            //詢問計測器-讀取(保存方式) 界面
              m_MinitypeDataMeterReadSaveMethod.Visible = false;

            //詢問計測器-讀取(結束) 界面
              m_MinitypeDataMeterReadEnd.Visible = false;

            //詢問計測器-讀取(結束) 界面
              m_MinitypeDataMeterReadEndTwo.Visible = false;

            //數據收集器-設定(機器ID01) 錯誤界面
             m_DataCollectorSetNullEquipmentWnd.Visible = false;

             //數據收集器-設定-顯示設備信息 界面 
            m_DataCollectorSetEquipmentShow.Visible = false;

            //數據收集器-設定 界面 
            m_DataCollectorSet.Visible = false;


            //數據收集器-讀取-顯示設備信息 界面
              m_DataCollectorReadEquipmentShow.Visible = false;

            //數據收集器-讀取(機器ID02) 錯誤界面
            m_DataCollectorReadNullEquipmentExplain.Visible = false;

            //數據收集器-讀取(機器ID01) 錯誤界面
             m_DataCollectorReadNullEquipmentShow.Visible = false;

            //數據收集器-讀取(機器ID02) 設備界面
            m_DataCollectorReadSelectEquipmentExplain.Visible = false;

            //數據收集器-讀取(機器ID01);(冷啟動方式) 設備界面
             m_DataCollectorReadSelectEquipment.Visible = false;

            //數據收集器-讀取(機器ID01);(冷啟動方式02) 設備界面
             m_DataCollectorReadSelectEquipmentTwo.Visible = false;

            //數據收集器-讀取(保存方式) 界面
              m_DataCollectorReadSaveMethod.Visible = false;

            //數據收集器-讀取(結束) 界面
              m_DataCollectorReadEnd.Visible = false;

            //SD卡-設定-選擇 界面
            m_SDCardSetSelect.Visible = true;

            //SD卡-設定-設備表一覧 界面
              m_SDCardSetManipulate.Visible = false;

            //SD卡-讀取-SD卡指定読取 界面
              m_SDCardReadAppintFile.Visible = false;

            //SD卡-讀取-根据读取方式选择数据 界面
            m_SDCardReadDataSelect.Visible = false;

            //SD卡-讀取-根据读取方式选择数据(機器ID01) 界面
             m_SDCardReadDataSelectTwo.Visible = false;

            //SD卡-讀取-保存方法 界面
              m_SDCardReadSelectSaveMethod.Visible = false;

            //SD卡-讀取-結束 界面
              m_SDCardReadEnd.Visible = false;

            //查看数据 界面
              m_SeeDataWnd.Visible = false;

            //数据整理-整理选项 界面
              m_ClearUpOperateCaput.Visible = false;

            //数据整理-复制 界面
              m_ClearUpCopy.Visible = false;

            //数据整理-删除 界面
             m_ClearUpDelete.Visible = false;

            //数据整理-移动 界面
              m_ClearUpMove.Visible = false;

            //数据整理-合成 界面
              m_ClearUpSynthesize.Visible = false;

            //数据整理-切り出し 界面
              m_ClearUpCut.Visible = false;

              // This is the last panel hidden, so after the call m_SDCardSetSelect is the only
              // panel this method sets visible.
              m_OptionSetWnd.Visible = false;

        }

        /// <summary>
        /// 判斷是否有设备
        /// </summary>
        /// <returns></returns>
        private bool IsHaveEquipmentNewsShow()
        {
            // Equipment counts as present when the shared DtdgvMessage table has at least one row,
            // whatever the row's Connect value.
            if (LR5092.LR5092EquipmentShow.DtdgvMessage.Rows.Count > 0)
            {
                return true;
            }
            else
            {
                return false;
            }
        }


        /// <summary>
        /// 數據收集器-設定基本訊息顯示配置
        /// </summary>
        public void DCSetShowOrHidden()
        {
            // With no equipment rows, the empty-equipment notice and the equipment list are shown
            // and the settings panel is hidden. With rows, the notice is hidden and both the list
            // and the settings panel are shown.
            if (!IsHaveEquipmentNewsShow())
            {
                m_DataCollectorSetNullEquipmentWnd.Visible = true;
                m_DataCollectorSetEquipmentShow.Visible = true;
                m_DataCollectorSet.Visible = false;

            }
            else
            {
                m_DataCollectorSetNullEquipmentWnd.Visible = false;
                m_DataCollectorSetEquipmentShow.Visible = true;
                m_DataCollectorSet.Visible = true;
            }
        }

        /// <summary>
        /// 選擇的設備須顯示的訊息對應傳入相應的DataGridView裏面
        /// </summary>
        /// <param name="index"></param>
        /// <param name="Serial"></param>
        public void DgvMessageCellClick(int index, int Serial)
        {
            // index is a row position in DtdgvMessage and Serial is the machine ID placed in the
            // label. The row must exist, or the indexers below throw.
            m_DataCollectorSetEquipmentShow.DgvMessage.Refresh();
            m_DataCollectorSet.lblCurrentSelectEquipment.Text = this.rm.GetString("Res_DgvMessageCellClick01") + @" " + Serial.ToString() + this.rm.GetString("Res_DgvMessageCellClick02");//"选择的机器ID(" 0 ")"
            // Clearing Check on every row and then setting it on the chosen row leaves exactly one
            // row checked.
            for (int i = 0; i < LR5092.LR5092EquipmentShow.DtdgvMessage.Rows.Count; i++)
            {
                LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[i]["Check"] = false;
            }
            LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[index]["Check"] = true;//設定

            // For a row whose Connect is false, all four send and read buttons are disabled. The
            // show-unconnected checkbox is locked only while it is checked; otherwise its Enabled
            // state is left unchanged.
            if (!Convert.ToBoolean(LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[index]["Connect"]))
            {
                m_DataCollectorSet.BtnSendSeting.Enabled = false;//数据设置按钮
                m_DataCollectorSet.BtnSendAllSeting.Enabled = false;//向所有数据产生器发送数据设置按钮
                m_DataCollectorSet.BtnSendSystemTime.Enabled = false;//向数据产生器发送系统时间按钮
                m_DataCollectorSet.BtnReadSeting.Enabled = false;//数据设置读取
                if (m_DataCollectorSetEquipmentShow.ChkShowNoConnectEquipment.Checked == true)
                {
                    m_DataCollectorSetEquipmentShow.ChkShowNoConnectEquipment.Enabled = false;//显示未连接设备
                }
            }
            else
            {

                m_DataCollectorSet.BtnSendSeting.Enabled = true;//数据设置按钮
                m_DataCollectorSet.BtnSendAllSeting.Enabled = true;//向所有数据产生器发送数据设置按钮
                m_DataCollectorSet.BtnSendSystemTime.Enabled = true;//向数据产生器发送系统时间按钮
                m_DataCollectorSet.BtnReadSeting.Enabled = true;//数据设置读取
                m_DataCollectorSetEquipmentShow.ChkShowNoConnectEquipment.Enabled = true;//显示未连接设备

            }
            m_DataCollectorSet.TxtModelComment.Text = LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[index]["ModuleComment"].ToString();
            LR5092.LR5092SetXml obj = new LR5092.LR5092SetXml();
            // GetOneLR5092SetXml fills obj by reference and returns true when settings for this
            // Serial are already cached on the PC. In that case they are shown through
            // AddLR5092SetFromPC, and none of the threads below are started.
            if (LR5092.LR5092CollectorSet.GetOneLR5092SetXml(ref obj, Serial.ToString()))//在緩存數據中存在是否存此Serial
            {

                AddLR5092SetFromPC(obj, index);
                if (m_DataCollectorSetEquipmentShow.ChkShowNoConnectEquipment.Checked == true)
                {
                    // With cached settings, the checkbox is locked when the row's PCLR5092 flag is
                    // false and unlocked when it is true, but only while the checkbox is checked.
                    if ((bool)LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[index]["PCLR5092"] == false)
                    {
                        m_DataCollectorSetEquipmentShow.ChkShowNoConnectEquipment.Enabled = false;
                    }
                    else { m_DataCollectorSetEquipmentShow.ChkShowNoConnectEquipment.Enabled = true; }
                }


            }
            else
            {
                // Without cached settings, subWindowOn is set before any thread starts. The read
                // thread is kept in m_SettingsReadThread and runs at highest priority.
                DataStructFile.DataStruct.subWindowOn = true;

                // Three threads start here; the binding one waits for the read (m_SettingsReadThread)
                // before it binds. Anything they touch on the form must go through Invoke, as
                // BindMemoryDataSource does.
                ThreadStart threadStart_ShowForm = new ThreadStart(ShowForm);
                new Thread(threadStart_ShowForm).Start();

                ThreadStart threadStart = new ThreadStart(AddLR5092SetFrom5092);
                m_SettingsReadThread = new Thread(threadStart);
                m_SettingsReadThread.Priority = ThreadPriority.Highest;
                m_SettingsReadThread.Start();

                ThreadStart threadStart1 = new ThreadStart(BindDgvDataSource);
                new Thread(threadStart1).Start();

            }

            // Rows that are not connected, come from the PC (PCLR5092 true) and are not the
            // checked row are removed. Walking from the last row down keeps RemoveAt from shifting
            // rows not yet visited. The selected row stays, but it moves up when earlier rows are
            // removed, so index may no longer point at it after this loop.
            for (int i = LR5092.LR5092EquipmentShow.DtdgvMessage.Rows.Count - 1; i >= 0; i--)
            {
                if (!Convert.ToBoolean(LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[i]["Connect"]) && Convert.ToBoolean(LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[i]["PCLR5092"]) && !Convert.ToBoolean(LR5092.LR5092EquipmentShow.DtdgvMessage.Rows[i]["Check"]))
                {

                    LR5092.LR5092EquipmentShow.DtdgvMessage.Rows.RemoveAt(i);



                }
            }
        }

        /// <summary>
        /// 綁定之前必须把DGV“清空”行,只剩下表头。设置四周线,以免刷新的时候显示不全面。间距
        /// </summary>
        public void BindMemoryDataSource()
        {
            // Invoke runs the delegate on the thread that owns m_DataCollectorSet and waits until
            // the grid work is done. This lets the method be called from the background threads
            // started in DgvMessageCellClick.
            m_DataCollectorSet.Invoke(new BindDataGridViewDataSource(delegate
            {
                
                // AllowUserToAddRows being false marks that a filled row from an earlier call sits
                // at row 0. That row is removed and the new-row placeholder turned back on, so the
                // grid holds only headers before a new row is added.
                if (m_DataCollectorSet.DgvRecordMessage.Rows.Count > 0 && !m_DataCollectorSet.DgvRecordMessage.AllowUserToAddRows)
                {
                    m_DataCollectorSet.DgvRecordMessage.Rows.RemoveAt(0);
                    m_DataCollectorSet.DgvRecordMessage.AllowUserToAddRows = true;
                }
                    
                // With no settings loaded, the grid is left with only the placeholder row.
                if (LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings != null)
                {
                    try
                    {
                        // The row gets nine cells, a button cell first and then eight text cells,
                        // kept in the order of the grid's columns.
                        DataGridViewCell cell0 = new DataGridViewButtonCellEdi();
                        DataGridViewCell cell1 = new DataGridViewTextBoxCell();
                        DataGridViewCell cell2 = new DataGridViewTextBoxCell();
                        DataGridViewCell cell3 = new DataGridViewTextBoxCell();
                        DataGridViewCell cell4 = new DataGridViewTextBoxCell();
                        DataGridViewCell cell5 = new DataGridViewTextBoxCell();
                        DataGridViewCell cell6 = new DataGridViewTextBoxCell();
                        DataGridViewCell cell7 = new DataGridViewTextBoxCell();
                        DataGridViewCell cell8 = new DataGridViewTextBoxCell();
                        DataGridViewRow row = new DataGridViewRow();
                        row.Height = 26;
                        row.Cells.Add(cell0);
                        row.Cells.Add(cell1);
                        row.Cells.Add(cell2);
                        row.Cells.Add(cell3);
                        row.Cells.Add(cell4);
                        row.Cells.Add(cell5);
                        row.Cells.Add(cell6);
                        row.Cells.Add(cell7);
                        row.Cells.Add(cell8);
                        // While AllowUserToAddRows is true, the added row goes ahead of the
                        // placeholder. It becomes row 0, which the lines below fill by column
                        // name.
                        m_DataCollectorSet.DgvRecordMessage.Rows.Add(row);

                        // ModuleKind decides whether the second channel comment column is shown.
                        // The six kinds listed first hide CH2Comment; LR5092, LR5021, LR5081 and
                        // any other value show it.
                        switch ((LR500ModelKind)LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.ModuleKind)
                        {

                            case LR500ModelKind.LR5091:
                            case LR500ModelKind.LR5003:
                            case LR500ModelKind.LR5041:
                            case LR500ModelKind.LR5042:
                            case LR500ModelKind.LR5043:
                            case LR500ModelKind.LR5061:
                                m_DataCollectorSet.DgvRecordMessage.Columns["CH2Comment"].Visible = false;
                                break;
                            case LR500ModelKind.LR5092:
                            case LR500ModelKind.LR5021:
                            case LR500ModelKind.LR5081:
                                m_DataCollectorSet.DgvRecordMessage.Columns["CH2Comment"].Visible = true;
                                break;
                            default:
                                m_DataCollectorSet.DgvRecordMessage.Columns["CH2Comment"].Visible = true;
                                break;
                        }

                        m_DataCollectorSet.DgvRecordMessage.Rows[0].Cells["KindName"].Value = PublicClass.ConvertOption(LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.ModuleKind);
                        m_DataCollectorSet.DgvRecordMessage.Rows[0].Cells["ModuleComment"].Value = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.ModuleComment;
                        m_DataCollectorSet.DgvRecordMessage.Rows[0].Cells["CH1Comment"].Value = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH1_Comment;
                        m_DataCollectorSet.DgvRecordMessage.Rows[0].Cells["CH2Comment"].Value = LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.CH2_Comment;
                        // Interval, start method, stop method and record mode are stored as
                        // indexes into lookup arrays from LR5092CollectorSet. An out-of-range
                        // value throws; the catch below shows the full exception text, and the row
                        // stays partly filled.
                        m_DataCollectorSet.DgvRecordMessage.Rows[0].Cells["Interval"].Value = LR5092.LR5092CollectorSet.StrInterval()[LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.IntervalSec];
                        m_DataCollectorSet.DgvRecordMessage.Rows[0].Cells["RecStartMethod"].Value = LR5092.LR5092CollectorSet.GetRecStartMethod()[LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStartMethod].RecordMethod;
                        m_DataCollectorSet.DgvRecordMessage.Rows[0].Cells["RecStopMethod"].Value = LR5092.LR5092CollectorSet.GetRecStopMethod()[LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecStopMethod].RecordMethod;
                        m_DataCollectorSet.DgvRecordMessage.Rows[0].Cells["RecMode"].Value = LR5092.LR5092CollectorSet.GetRecMode()[LR5092.LR5092CollectorSet.LR5092Settings.LR5000Settings.RecMode].RecordMod;
                        // Turning AllowUserToAddRows off drops the placeholder, so only the filled
                        // row remains. It also marks the grid for the clean-up at the start of the
                        // next call.
                        m_DataCollectorSet.DgvRecordMessage.AllowUserToAddRows = false;

                        // Non-blank text in objSetReadToPc.TxtModuleComment replaces the comment
                        // that DgvMessageCellClick copied from DtdgvMessage.
                        if (objSetReadToPc.TxtModuleComment.Text.Trim()!="")
                        {
                            m_DataCollectorSet.TxtModelComment.Text = objSetReadToPc.TxtModuleComment.Text; 
                        }
                    }
                    catch (Exception ae)
                    {
                        MessageBox.Show(ae.ToString());
                    }
                }
               
            }));
        }
    }
}
