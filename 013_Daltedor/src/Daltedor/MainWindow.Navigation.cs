using System;
using System.Windows.Forms;
using DataStructFile;
using MinitypeDataMeterReadDataStructFile;
using DataCollectorReadDataStructFile;
using SDCardReadDataAndISeeDataWndStructFile;

namespace Daltedor
{
    public partial class MainWindow : Form
    {
        /// <summary>
        /// Shows screen iShowID under the navigation bar: 0 the start screen, 1 small data meter
        /// settings, 2 data collector settings, 3 SD card settings, 4 reading a small data meter,
        /// 5 reading a data collector, 6 reading an SD card, 7 see data, 8 data clear-up, 9 options.
        /// Leaving screen 1, 2 or 9 with changed settings asks first, and a cancel keeps the screen.
        /// </summary>
        public void ShowOrHideChildWindow(int iShowID)
        {
            if (!CurrentChildWindowCanLeave())
            {
                return;
            }
            m_NavigationCote.SetButtonClickImage(m_iCurrentShowID, false);
            HideAllChildWindow();
            m_iCurrentShowID = iShowID;
            m_iShowHelpWndID = iShowID;
            m_NavigationCote.SetButtonClickImage(iShowID, true);
            switch (iShowID)
            {
                case 1:
                    m_MinitypeDataMeterSetEquipmentShow.Visible = true;
                    if (m_MinitypeDataMeterSetEquipmentShow.IsHaveEquipmentNewsShow())
                    {
                        m_MinitypeDataMeterSet.Visible = true;
                        m_MinitypeDataMeterSetEquipmentShow.VsSpecifyMinitypeDataMenterEquipmentSeting();
                    }
                    else
                    {
                        m_MinitypeDataMeterSetNullEquipmentWnd.Visible = true;
                    }
                    break;
                case 2:
                    DCSetShowOrHidden();
                    break;
                case 3:
                    m_SDCardSetSelect.Visible = true;
                    break;
                case 4:
                    MinitypeDataMeterReadWindowVisibleSeting();
                    break;
                case 5:
                    DataCollectorReadWindowVisibleSeting();
                    break;
                case 6:
                    ShoworHideSDCardChildWindow(0);
                    break;
                case 7:
                    m_SeeDataWnd.Visible = true;
                    break;
                case 8:
                    m_ClearUpOperateCaput.Visible = true;
                    break;
                case 9:
                    m_OptionSetWnd.InvalidOptionSetDefault();
                    m_OptionSetWnd.Visible = true;
                    break;
                default:
                    m_DefaultShowWindow.Visible = true;
                    break;
            }
        }

        /// <summary>
        /// False when the screen shown has changed settings and the user chose to stay on it.
        /// </summary>
        private bool CurrentChildWindowCanLeave()
        {
            switch (m_iCurrentShowID)
            {
                case 1:
                    return !(m_MinitypeDataMeterSet.Visible && ValidateDataMenterMeterSetingIsChenaged());
                case 2:
                case 9:
                    return CloseApplicationValidateDataIsChanged() != 2;
            }
            return true;
        }

        /// <summary>
        /// Hides every screen; the navigation bar stays.
        /// </summary>
        private void HideAllChildWindow()
        {
            foreach (Control control in this.Controls)
            {
                if (control is UserControl && control != m_NavigationCote)
                {
                    control.Visible = false;
                }
            }
        }

        /// <summary>
        /// True when the small data meter settings were changed and the user chose to stay on
        /// them (the check that leaving the settings screen makes).
        /// </summary>
        public bool ValidateDataMenterMeterSetingIsChenaged()
        {
            return !m_MinitypeDataMeterSet.ValidateUserIsChangedSeting();
        }

        /// <summary>
        /// Shows the settings of the meter chosen in the small data meter list.
        /// </summary>
        public void SetMinitypeDataMeterSetShowMeterageMethodWnd()
        {
            m_MinitypeDataMeterSetNullEquipmentWnd.Visible = false;
            m_MinitypeDataMeterSet.Visible = true;
            m_MinitypeDataMeterSet.SetShowMeterageMethodWnd();
            m_MinitypeDataMeterSet.ShowCurrentSelectEquipmentSetData();
        }

        /// <summary>
        /// True when the meter of that model and serial number is attached now.
        /// </summary>
        public bool GetMinitypeDataMeterSetIsConnect(string strModelName, string strSerialNumber)
        {
            foreach (DataStruct.MinitypeDataMeterSetConnectToComputerDataStruct connect in DataStruct.m_ArrayListMinitypeDataMeterSetConnectToComputerData)
            {
                if (connect.m_strModelName == strModelName && connect.m_strSerialNumber == strSerialNumber)
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// A meter's comment was changed: the meter lists of the settings and the reading screens
        /// show the new one.
        /// </summary>
        public void UpdateMinitypeDataMeterSetEquipmentShowNews(string strModelName, string strSerialNumber, string strMachineGenusComment)
        {
            for (int i = 0; i < DataStruct.m_ArrayListMinitypeDataMeterSetConnectToComputerData.Count; i++)
            {
                DataStruct.MinitypeDataMeterSetConnectToComputerDataStruct connect = (DataStruct.MinitypeDataMeterSetConnectToComputerDataStruct)DataStruct.m_ArrayListMinitypeDataMeterSetConnectToComputerData[i];
                if (connect.m_strModelName == strModelName && connect.m_strSerialNumber == strSerialNumber)
                {
                    connect.m_strMachineGenusComment = strMachineGenusComment;
                    DataStruct.m_ArrayListMinitypeDataMeterSetConnectToComputerData[i] = connect;
                }
            }
            m_MinitypeDataMeterSetEquipmentShow.AddMinitypeDataMeterNewsDataToDataGridViewContorl();
            m_MinitypeDataMeterReadEquipmentShow.UpdateMinitypeDataMeterInfo(strModelName, strSerialNumber, strMachineGenusComment);
        }

        #region 小型データメータの読込

        /// <summary>
        /// The meter list of the reading screen is filled again from the attached meters.
        /// </summary>
        public void AddDataInfoToDataGridViewContorl()
        {
            m_MinitypeDataMeterReadEquipmentShow.AddMinitypeDataMeterNewsDataToDataGridViewContorl();
        }

        private void HideMinitypeDataMeterReadWindow()
        {
            m_MinitypeDataMeterReadNullEquipmentExplain.Visible = false;
            m_MinitypeDataMeterReadNullEquipmentShow.Visible = false;
            m_MinitypeDataMeterReadSelectEquipmentExplain.Visible = false;
            m_MinitypeDataMeterReadSelectEquipmentExplainTwo.Visible = false;
            m_MinitypeDataMeterReadSelectEquipment.Visible = false;
            m_MinitypeDataMeterReadSelectEquipmentTwo.Visible = false;
            m_MinitypeDataMeterReadSaveMethod.Visible = false;
            m_MinitypeDataMeterReadEnd.Visible = false;
            m_MinitypeDataMeterReadEndTwo.Visible = false;
        }

        /// <summary>
        /// The first step of reading a small data meter: the meter list, and the records of the
        /// chosen meter, or the notice that no meter is attached.
        /// </summary>
        public void MinitypeDataMeterReadWindowVisibleSeting()
        {
            HideMinitypeDataMeterReadWindow();
            m_MinitypeDataMeterReadEquipmentShow.Visible = true;
            if (!m_MinitypeDataMeterReadEquipmentShow.IsHaveEquipmentNewsShow())
            {
                m_MinitypeDataMeterReadNullEquipmentExplain.Visible = true;
                m_MinitypeDataMeterReadNullEquipmentShow.Visible = true;
            }
            else if (!m_MinitypeDataMeterReadEquipmentShow.IsDesignateSavaMethod())
            {
                SetMinitypeDataMeterReadShowDataInfoWnd();
            }
            else
            {
                SetMinitypeDataMeterReadShow2DataInfoWnd();
            }
        }

        /// <summary>
        /// The records of the chosen meter, saved as the options name them (only while reading a
        /// small data meter is the screen shown: the meter list calls this on every change).
        /// </summary>
        public void SetMinitypeDataMeterReadShowDataInfoWnd()
        {
            if (m_iCurrentShowID != 4)
            {
                return;
            }
            HideMinitypeDataMeterReadWindow();
            m_MinitypeDataMeterReadSelectEquipmentExplain.Visible = true;
            m_MinitypeDataMeterReadSelectEquipment.Visible = true;
            m_MinitypeDataMeterReadSelectEquipment.ShowCurrentSelectDataInfo();
        }

        /// <summary>
        /// The records of the chosen meter, saved under a folder and name given at each read.
        /// </summary>
        public void SetMinitypeDataMeterReadShow2DataInfoWnd()
        {
            if (m_iCurrentShowID != 4)
            {
                return;
            }
            HideMinitypeDataMeterReadWindow();
            m_MinitypeDataMeterReadSelectEquipmentExplainTwo.Visible = true;
            m_MinitypeDataMeterReadSelectEquipmentTwo.Visible = true;
            m_MinitypeDataMeterReadSelectEquipmentTwo.ShowCurrentSelectDataInfo();
        }

        /// <summary>
        /// From the record choice to the choice of how the records are saved.
        /// </summary>
        public void MinitypeDataMeterReadToSaveMethod()
        {
            HideMinitypeDataMeterReadWindow();
            m_MinitypeDataMeterReadEquipmentShow.Visible = false;
            m_MinitypeDataMeterReadSaveMethod.Visible = true;
            m_MinitypeDataMeterReadSaveMethod.MinitypeDataMeterReadSaveMethodLoad();
        }

        /// <summary>
        /// After the read: the end screen of one record, or of all records read at once. The
        /// meter's REC file keeps how the records were saved, its SET file is made if it has
        /// none, and the graph opens when the save method asked for it.
        /// </summary>
        public void MinitypeDataMeterReadToReadEnd()
        {
            HideMinitypeDataMeterReadWindow();
            m_MinitypeDataMeterReadEquipmentShow.Visible = false;
            bool bGraphShow = MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bGraphShow;
            if (m_MinitypeDataMeterReadEquipmentShow.SelectEndWindow() == 2)
            {
                m_MinitypeDataMeterReadEndTwo.Visible = true;
                m_MinitypeDataMeterReadEndTwo.updateWindow();
                m_MinitypeDataMeterReadEndTwo.WriteREC();
                m_MinitypeDataMeterReadEndTwo.WriteXML();
                if (bGraphShow)
                {
                    m_MinitypeDataMeterReadEndTwo.ShowGraph();
                }
            }
            else
            {
                m_MinitypeDataMeterReadEnd.Visible = true;
                m_MinitypeDataMeterReadEnd.UpdateWindow();
                m_MinitypeDataMeterReadEnd.WriteREC();
                m_MinitypeDataMeterReadEnd.WriteXML();
                if (bGraphShow)
                {
                    m_MinitypeDataMeterReadEnd.ShowGraph();
                }
            }
        }

        /// <summary>
        /// Back to the meter list and record choice of reading.
        /// </summary>
        public void MinitypeDataMeterReadReturnToSelectWindow()
        {
            MinitypeDataMeterReadWindowVisibleSeting();
        }

        /// <summary>
        /// From the end of reading to the settings of the meter read.
        /// </summary>
        public void MinitypeDataMeterReadToSetupWindow()
        {
            ShowOrHideChildWindow(1);
            m_MinitypeDataMeterSetEquipmentShow.VsSpecifyMinitypeDataMenterEquipmentSeting();
        }

        #endregion

        #region データコレクタの読込

        private void HideDataCollectorReadWindow()
        {
            m_DataCollectorReadNullEquipmentExplain.Visible = false;
            m_DataCollectorReadNullEquipmentShow.Visible = false;
            m_DataCollectorReadSelectEquipmentExplain.Visible = false;
            m_DataCollectorReadSelectEquipment.Visible = false;
            m_DataCollectorReadSelectEquipmentTwo.Visible = false;
            m_DataCollectorReadSaveMethod.Visible = false;
            m_DataCollectorReadEnd.Visible = false;
        }

        /// <summary>
        /// The first step of reading a data collector: the collector list and the record choice,
        /// or the notice that no collector is attached.
        /// </summary>
        private void DataCollectorReadWindowVisibleSeting()
        {
            HideDataCollectorReadWindow();
            m_DataCollectorReadEquipmentShow.Visible = true;
            if (DataCollectorReadDataStruct.m_ArrayListDataCollectorReadEquipmentConnectStruct.Count == 0)
            {
                m_DataCollectorReadNullEquipmentExplain.Visible = true;
                m_DataCollectorReadNullEquipmentShow.Visible = true;
            }
            else if (!DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsDesignatePaperFileNameAndFileName)
            {
                m_DataCollectorReadSelectEquipmentExplain.Visible = true;
                m_DataCollectorReadSelectEquipment.Visible = true;
                m_DataCollectorReadSelectEquipment.ShowCurrentSelectDataInfo();
            }
            else
            {
                m_DataCollectorReadSelectEquipmentExplain.Visible = true;
                m_DataCollectorReadSelectEquipmentTwo.Visible = true;
                m_DataCollectorReadSelectEquipmentTwo.ShowCurrentSelectDataInfo();
            }
        }

        /// <summary>
        /// Back to the collector list and record choice of reading.
        /// </summary>
        public void DataCollectorReadReturnToSelectWindow()
        {
            DataCollectorReadWindowVisibleSeting();
        }

        /// <summary>
        /// After the read: the end screen.
        /// </summary>
        public void DataCollectorReadToReadEnd()
        {
            HideDataCollectorReadWindow();
            m_DataCollectorReadEquipmentShow.Visible = false;
            m_DataCollectorReadEnd.Visible = true;
            m_DataCollectorReadEnd.UpdateWindow();
            m_DataCollectorReadEnd.WriteREC();
            m_DataCollectorReadEnd.WriteLR5092XML();
            foreach (DataCollectorReadDataStruct.DataCollectorReadDataAbstractStruct readCompleted in DataCollectorReadDataStruct.m_ArrayListReadCompletedStruct)
            {
                m_DataCollectorReadEnd.WriteXML(readCompleted.m_lsSetting);
            }
            if (DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bGraphShow)
            {
                m_DataCollectorReadEnd.ShowGraph();
            }
        }

        /// <summary>
        /// The records chosen on the collector: how they are saved.
        /// </summary>
        public void DataCollectorReadToSaveMethod()
        {
            HideDataCollectorReadWindow();
            m_DataCollectorReadEquipmentShow.Visible = false;
            m_DataCollectorReadSaveMethod.Visible = true;
            m_DataCollectorReadSaveMethod.DataCollectorReadSaveMethodLoad();
        }

        /// <summary>
        /// From the end of reading to the settings of the collector read.
        /// </summary>
        public void DataCollectorReadToSetupWindow()
        {
            ShowOrHideChildWindow(2);
        }

        /// <summary>
        /// A collector's comment was changed: the collector list of the reading screen shows the
        /// new one.
        /// </summary>
        public void UpdateDataCollectorReadEquipmentList(string strModelName, string strSerialNumber, string strMachineGenusComment)
        {
            for (int i = 0; i < DataCollectorReadDataStruct.m_ArrayListDataCollectorReadEquipmentConnectStruct.Count; i++)
            {
                DataCollectorReadDataStruct.DataCollectorReadEquipmentConnectDataStruct connect = (DataCollectorReadDataStruct.DataCollectorReadEquipmentConnectDataStruct)DataCollectorReadDataStruct.m_ArrayListDataCollectorReadEquipmentConnectStruct[i];
                if (connect.m_strEquipmentModelName == strModelName && connect.m_strEquipmentSerialNumber == strSerialNumber)
                {
                    connect.m_strEquipmentMachineGenusComment = strMachineGenusComment;
                    DataCollectorReadDataStruct.m_ArrayListDataCollectorReadEquipmentConnectStruct[i] = connect;
                }
            }
            m_DataCollectorReadEquipmentShow.AddDataCollectorNewsDataToDataGridViewContorl();
        }

        #endregion

        #region SDカード

        /// <summary>
        /// The steps of SD card settings: 0 the choice of the card, 1 the settings on the card
        /// and on the PC.
        /// </summary>
        public void ShowSDCManipulateWindow(int iShowID)
        {
            if (m_iCurrentShowID != 3)
            {
                return;
            }
            if (iShowID == 1)
            {
                m_SDCardSetSelect.Visible = false;
                m_SDCardSetManipulate.Visible = true;
                NextButtonClick();
            }
            else
            {
                m_SDCardSetManipulate.Visible = false;
                m_SDCardSetSelect.Visible = true;
            }
        }

        /// <summary>
        /// The steps of reading an SD card: 0 the choice of the card, 1 the records saved as the
        /// options name them, 2 the records saved under a name given at each read, 3 how they are
        /// saved, 4 the end.
        /// </summary>
        public void ShoworHideSDCardChildWindow(int iShowID)
        {
            m_SDCardReadAppintFile.Visible = (iShowID == 0);
            m_SDCardReadDataSelect.Visible = (iShowID == 1);
            m_SDCardReadDataSelectTwo.Visible = (iShowID == 2);
            m_SDCardReadSelectSaveMethod.Visible = (iShowID == 3);
            m_SDCardReadEnd.Visible = (iShowID == 4);
            switch (iShowID)
            {
                case 1:
                    m_SDCardReadDataSelect.ShowSDCardData();
                    break;
                case 2:
                    m_SDCardReadDataSelectTwo.ShowSDCardData();
                    break;
                case 3:
                    m_SDCardReadSelectSaveMethod.SDCardReadSaveMethodLoad();
                    break;
                case 4:
                    m_SDCardReadEnd.UpdateWindow();
                    SDCardReadEndSave();
                    break;
            }
        }

        /// <summary>
        /// The end of reading an SD card: the REC file keeps how the records were saved, each
        /// meter without a SET file gets one, and the graph opens when the save method asked for it.
        /// </summary>
        private void SDCardReadEndSave()
        {
            if (SDCardReadDataStruct.m_SDCReadCompletReadStructArray.Count > 0)
            {
                m_SDCardReadEnd.WriteREC();
                foreach (SDCardReadDataStruct.ISDCardReadDataStruct readCompleted in SDCardReadDataStruct.m_SDCReadCompletReadStructArray)
                {
                    m_SDCardReadEnd.WriteXML(readCompleted.m_lsSetting);
                }
                if (SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSDCReadGraphShow)
                {
                    m_SDCardReadEnd.ShowGraph();
                }
            }
        }

        /// <summary>
        /// The records chosen and saved as the options name them: the end of reading.
        /// </summary>
        public void SDCardReadToReadEnd1()
        {
            ShoworHideSDCardChildWindow(4);
        }

        /// <summary>
        /// The records chosen: how they are saved.
        /// </summary>
        public void SDCardReadToSaveMethod()
        {
            ShoworHideSDCardChildWindow(3);
        }

        /// <summary>
        /// Back from the save choice to the choice of the card.
        /// </summary>
        public void SDCardReadReturnToAppintWindow()
        {
            ShoworHideSDCardChildWindow(0);
        }

        /// <summary>
        /// Saved under the name given: the end of reading.
        /// </summary>
        public void SDCardReadToReadEnd2()
        {
            ShoworHideSDCardChildWindow(4);
        }

        #endregion

        /// <summary>
        /// A window minimized while the tray icon is kept goes to the tray: the changed settings
        /// of the screen shown are saved without asking, and the window leaves the taskbar.
        /// </summary>
        private void m_MainWndTimer1_Tick(object sender, EventArgs e)
        {
            if (this.WindowState == FormWindowState.Minimized && this.ShowInTaskbar && DataStruct.OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon)
            {
                MinNotifyShowSaveSet();
                this.ShowInTaskbar = false;
                this.Hide();
            }
        }
    }
}
