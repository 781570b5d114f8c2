/*
 * Shows the screen reached when a MinitypeDataMeter read has ended: a header label describing the
 * selected device, the save folder and file name, and a five-row, two-channel grid of read
 * details. All data comes from static structs under MinitypeDataMeterReadDataStructFile and
 * DataStructFile that other screens also use. UpdateWindow fills the text boxes, the label and the
 * grid, and must run before the Graph or Table buttons or ShowGraph, because those build a file
 * path from the text boxes. Navigation goes through the parent form, which every such call casts
 * to MainWindow. WriteREC and WriteXML store the device's settings in an ini file and, when none
 * exists yet, in an XML settings file.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Windows.Forms;
using System.Drawing;
using System.IO;
using System.ComponentModel;
using System.Globalization;
using System.Resources;

namespace Daltedor
{
    /// <summary>
    /// User control for the read-end screen. The constructor must finish before UpdateWindow is
    /// called, because ShowDataInfo writes into the five grid rows that InvalidControl creates.
    /// </summary>
    public class IMinitypeDataMeterReadEnd : UserControl
    {
        /// <summary>
        /// Invariant-culture format for the period row; "H" gives the hour without a leading zero,
        /// so nine o'clock prints as 9:05:00 rather than 09:05:00.
        /// </summary>
        private const string PeriodFormat = "yyyy-MM-dd H:mm:ss";

        /// <summary>
        /// Full executable path; it is only used while InavalidShowImage builds the image folder.
        /// </summary>
        private string strPath;
        /// <summary>
        /// Image folder beside the executable, built in InavalidShowImage.
        /// </summary>
        private string strFilePaht;
        /// <summary>
        /// The five images are loaded once in the constructor and kept in these fields for the
        /// control's lifetime; the header label and four of the buttons display them.
        /// </summary>
        private Image m_ImageOne;
        private Image m_ImageTwo;
        private Image m_ImageThree;
        private Image m_ImageFour;
        private Image m_ImageFive;

        /// <summary>
        /// Designer container that Dispose releases when it is not null.
        /// </summary>
        private IContainer components;
        private GroupBox groupBox1;
        private GroupBox groupBox4;
        private Label label4;
        private GroupBox groupBox2;
        private GroupBox groupBox3;
        private Label label1;
        private Label label6;
        private TextBox m_MinitypeDataMeterReadEndFileNameTextBox;
        private Label label5;
        private TextBox m_MinitypeDataMeterReadEndSaveFolderTextBox;
        private Button m_MinitypeDataMeterReadEndTableButton;
        private Button m_MinitypeDataMeterReadEndGraphButton;
        private GroupBox groupBox5;
        private Button m_MinitypeDataMeterReadEndSetupButton;
        private Label label8;
        private Label label7;
        private Button m_MinitypeDataMeterReadEndReturnButton;
        private Button m_MinitypeDataMeterReadEndSelectButton;
        /// <summary>
        /// Header label, three lines separated by "\r": a resource title, the mode name plus
        /// product name plus serial number in parentheses, and the device comment.
        /// </summary>
        private Label m_MinitypeDataMeterReadEndDataABSLabel;
        /// <summary>
        /// Fixed grid with a label column and CH1/CH2 value columns; its rows are filled by index
        /// in ShowDataInfo and painted by the CellPainting handler.
        /// </summary>
        private DataGridView m_MinitypeDataMeterReadEndDataABSDataGridView;
        private Label m_ShowImageTwoLabel;

        /// <summary>
        /// Supplies every visible caption on this screen; GetString returns null for a missing key,
        /// which would leave that control without text.
        /// </summary>
        private ResourceManager rm = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_DataMiniRead.Res_DataMiniReadEnd");

        /// <summary>
        /// The order matters: InitializeComponent creates the controls, then images are attached,
        /// then the grid gets its columns and rows, and only then are the localized captions set
        /// over the designer's blank placeholders.
        /// </summary>
        public IMinitypeDataMeterReadEnd()
        {
            InitializeComponent();
            InavalidShowImage();
            InvalidControl();

            m_MinitypeDataMeterReadEndSelectButton.Text = rm.GetString("Res_btnReselect");
            m_MinitypeDataMeterReadEndReturnButton.Text = rm.GetString("Res_btnReturn");
            m_MinitypeDataMeterReadEndSetupButton.Text = rm.GetString("Res_btnSetingChange");
            m_MinitypeDataMeterReadEndGraphButton.Text = rm.GetString("Res_btnShowGraph");
            m_MinitypeDataMeterReadEndTableButton.Text = rm.GetString("Res_btnShowTable");
            groupBox4.Text = rm.GetString("Res_grp4");
            groupBox5.Text = rm.GetString("Res_grp5");
            label1.Text = rm.GetString("Res_lbl1");
            label4.Text = rm.GetString("Res_lbl4");
            label5.Text = rm.GetString("Res_lbl5");
            label6.Text = rm.GetString("Res_lbl6");
            label7.Text = rm.GetString("Res_lbl7");
            label8.Text = rm.GetString("Res_lbl8");
        }

        /// <summary>
        /// Loads the five images from a fixed subfolder next to the executable and assigns them:
        /// the first to the header image label, the others to the Graph, Table, Setup and Return
        /// buttons. The Select button gets no image.
        /// </summary>
        private void InavalidShowImage()
        {
            strPath = Application.ExecutablePath;
            // Cutting at the last separator drops the executable's file name and keeps only its
            // directory.
            strFilePaht = strPath.Substring(0, strPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar));
            // The subfolder is appended with literal backslashes, so this path is only valid where
            // the backslash is the directory separator.
            strFilePaht += "\\Image\\MinitypeDataMeterRead";

            m_ImageOne = ImageFile.FromFile(strFilePaht + "\\imgLR5000.png");
            m_ImageTwo = ImageFile.FromFile(strFilePaht + "\\imgGraph_ONx32.png");
            m_ImageThree = ImageFile.FromFile(strFilePaht + "\\imgTable_x32.png");
            m_ImageFour = ImageFile.FromFile(strFilePaht + "\\imgLR5000_ONx32.png");
            m_ImageFive = ImageFile.FromFile(strFilePaht + "\\imgHome_x16.png");

            m_ShowImageTwoLabel.Image = m_ImageOne;
            SetButtonImage(m_MinitypeDataMeterReadEndGraphButton, m_ImageTwo);
            SetButtonImage(m_MinitypeDataMeterReadEndTableButton, m_ImageThree);
            SetButtonImage(m_MinitypeDataMeterReadEndSetupButton, m_ImageFour);
            SetButtonImage(m_MinitypeDataMeterReadEndReturnButton, m_ImageFive);
        }

        /// <summary>
        /// Gives a button its image and places the image before the caption text, with the image
        /// centered in the button.
        /// </summary>
        private static void SetButtonImage(Button button, Image image)
        {
            button.ImageAlign = ContentAlignment.MiddleCenter;
            button.Image = image;
            button.TextImageRelation = TextImageRelation.ImageBeforeText;
        }

        /// <summary>
        /// Reconfigures the designer-built grid. Because this runs after InitializeComponent, these
        /// settings win: the row height becomes 25 instead of the template's 21, and header
        /// resizing is switched off before the fixed header height of 23 is applied.
        /// </summary>
        private void InvalidControl()
        {
            DataGridView grid = m_MinitypeDataMeterReadEndDataABSDataGridView;
            grid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            grid.MultiSelect = false;
            grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            grid.ColumnHeadersHeight = 23;
            grid.RowTemplate.Height = 25;
            grid.AllowUserToDeleteRows = false;
            grid.RowHeadersVisible = false;
            grid.BackgroundColor = SystemColors.ButtonHighlight;
            grid.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None;
            grid.DefaultCellStyle.WrapMode = DataGridViewTriState.False;
            grid.ColumnHeadersVisible = true;

            // Creates exactly three columns: index 0 holds row captions and has an empty header,
            // while indexes 1 and 2 are the CH1 and CH2 value columns. The CellPainting handler
            // and ShowDataInfo both rely on these indexes.
            grid.Columns.Add("Column1", "");
            grid.Columns.Add("Column2", "CH1");
            grid.Columns.Add("Column3", "CH2");
            grid.Columns[0].Width = 70;
            grid.Columns[0].Resizable = DataGridViewTriState.False;
            grid.Columns[1].Width = 138;
            grid.Columns[2].Width = 138;
            grid.Columns[0].SortMode = DataGridViewColumnSortMode.NotSortable;
            grid.Columns[1].SortMode = DataGridViewColumnSortMode.NotSortable;
            grid.Columns[2].SortMode = DataGridViewColumnSortMode.NotSortable;
            // Column 0 stays at a fixed 70 pixels, while the two channel columns are set to Fill
            // and divide the rest of the grid's width between them.
            grid.Columns[1].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            grid.Columns[2].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;

            // Five blank rows are created up front because ShowDataInfo writes to Rows[0] through
            // Rows[4] by index and never adds rows.
            for (int i = 0; i < 5; i++)
            {
                grid.Rows.Add(new object[] { "", "", "" });
            }
        }

        /// <summary>
        /// Builds the header label from the shared selection struct. The product name is looked up
        /// with the mode name as the key, and the Dictionary indexer throws KeyNotFoundException
        /// when the mode name is not in the list.
        /// </summary>
        private void MinitypeDataMeterReadEndSetDataABS()
        {
            string title = rm.GetString("Res_strDataMiniInfo");
            string modeName = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectModeName;
            LibLRBuss.ModelName modelName = new LibLRBuss.ModelName();
            Dictionary<string, string> productNames = modelName.ListModelNameProductsName;
            string productName = productNames[modeName];
            string serialNumber = "(" + MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber + ")";
            string comment = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectMachineGenusComment;
            m_MinitypeDataMeterReadEndDataABSLabel.Text = title + "\r" + modeName + productName + serialNumber + "\r" + comment;
        }

        /// <summary>
        /// Fills the grid from the same dataInfoList entry that UpdateWindow uses: index 0 when
        /// m_MinitypeDataMeterReadDataNewOnly is set, otherwise index 1. Rows 0 and 1 hold separate
        /// CH1 and CH2 values. Rows 2 to 4 put the same string in both channel cells, and the
        /// CellPainting handler draws that string once across both columns.
        /// </summary>
        public void ShowDataInfo()
        {
            // The communication object converts the interval index to display text; the cast
            // requires that the parent form is a MainWindow.
            SerialCommunication.SerialCommunicationClass communication = (SerialCommunication.SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject();
            int index = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataNewOnly ? 0 : 1;
            MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct info =
                (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.dataInfoList[index];
            DataGridView grid = m_MinitypeDataMeterReadEndDataABSDataGridView;

            grid.Rows[0].SetValues(rm.GetString("Res_strCHComment"), info.m_strMinitypeDataMeterReadSelectCH1Comment, info.m_strMinitypeDataMeterReadSelectCH2Comment);
            grid.Rows[1].SetValues(rm.GetString("Res_strUnit"), info.m_strMinitypeDataMeterReadSelectCH1Unit, info.m_strMinitypeDataMeterReadSelectCH2Unit);

            string interval = communication.RegisterIntervalIntToString(info.m_iMinitypeDataMeterReadSelectIntervalIndex);
            grid.Rows[2].SetValues(rm.GetString("Res_strInterval"), interval, interval);

            // Joins the first and last record times with "～" using PeriodFormat, so both ends are
            // printed identically on any machine culture.
            string period = info.m_strMinitypeDataMeterReadSelectFirstYYYYMMDD_HHMMSS.ToString(PeriodFormat, DateTimeFormatInfo.InvariantInfo)
                + "～"
                + info.m_strMinitypeDataMeterReadSelectEndYYYYMMDD_HHMMSS.ToString(PeriodFormat, DateTimeFormatInfo.InvariantInfo);
            grid.Rows[3].SetValues(rm.GetString("Res_strPeriod"), period, period);

            // Record count followed by a localized suffix from resources.
            string count = info.m_iMinitypeDataMeterReadSelectRegisterTimes.ToString() + rm.GetString("Res_strKai");
            grid.Rows[4].SetValues(rm.GetString("Res_strCount"), count, count);

            // Column visibility is set after the values are written. A hidden CH2 column changes
            // how the CellPainting handler centers the shared rows, so this flag must match the
            // grid's current contents.
            grid.Columns[2].Visible = info.m_bMinitypeDataMeterReadSelectUseCH2;
            grid.Columns[1].Visible = info.m_bMinitypeDataMeterReadSelectUseCH1;
        }

        /// <summary>
        /// Custom painting for the value cells of rows 2 to 4. Each cell gets its background and
        /// bottom grid line, but no right line except in the last column, so CH1 and CH2 look like
        /// one merged cell. Header cells, column 0 and rows 0 to 1 fall into the else branch, which
        /// uses default painting.
        /// </summary>
        private void MinitypeDataMeterReadEndDataABSDataGridView_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            DataGridView grid = m_MinitypeDataMeterReadEndDataABSDataGridView;
            if (e.ColumnIndex > 0 && e.RowIndex > 1 && e.RowIndex < grid.Rows.Count)
            {
                using (Brush gridBrush = new SolidBrush(grid.GridColor))
                using (Brush backBrush = new SolidBrush(e.CellStyle.BackColor))
                using (Pen gridPen = new Pen(gridBrush))
                {
                    e.Graphics.FillRectangle(backBrush, e.CellBounds);
                    if (e.ColumnIndex == grid.Columns.Count - 1)
                    {
                        // The right border is drawn only on the last column, so no vertical
                        // divider appears between the CH1 and CH2 cells.
                        e.Graphics.DrawLine(gridPen, e.CellBounds.Right - 1, e.CellBounds.Top, e.CellBounds.Right - 1, e.CellBounds.Bottom);
                    }
                    e.Graphics.DrawLine(gridPen, e.CellBounds.Left, e.CellBounds.Bottom - 1, e.CellBounds.Right - 1, e.CellBounds.Bottom - 1);

                    // The merge width is taken from the cells themselves, so it follows the Fill
                    // sizing of the channel columns.
                    int firstWidth = grid.Rows[e.RowIndex].Cells[1].Size.Width;
                    int secondWidth = grid.Rows[e.RowIndex].Cells[2].Size.Width;
                    int totalWidth = firstWidth + secondWidth;
                    SizeF textSize = e.Graphics.MeasureString(e.Value.ToString(), e.CellStyle.Font);
                    int textHeight = (int)textSize.Height;
                    int textWidth = (int)textSize.Width;
                    int cellHeight = e.CellBounds.Height;
                    // Integer division centers the text vertically; with a 25-pixel cell and
                    // 12-pixel text, top is Y + 6.
                    float top = e.CellBounds.Y + (cellHeight - textHeight) / 2;

                    if (grid.Columns[2].Visible)
                    {
                        if (e.ColumnIndex == 1)
                        {
                            // Both cells draw the same text at the same screen X so it appears
                            // once, centered across both columns. For example, with widths 138 and
                            // 138 and text 100 wide, CH1 draws at its X + 88, and CH2 draws at its
                            // own X + 88 - 138, which is the same point because CH2 starts 138
                            // pixels to the right.
                            e.Graphics.DrawString((string)e.Value, e.CellStyle.Font, Brushes.Black, e.CellBounds.X + (totalWidth - textWidth) / 2, top);
                        }
                        else if (e.ColumnIndex == 2)
                        {
                            e.Graphics.DrawString((string)e.Value, e.CellStyle.Font, Brushes.Black, e.CellBounds.X + (totalWidth - textWidth) / 2 - firstWidth, top);
                        }
                    }
                    else if (e.ColumnIndex == 1)
                    {
                        // With CH2 hidden, the text is centered within the CH1 cell alone, using
                        // firstWidth instead of the combined width.
                        e.Graphics.DrawString((string)e.Value, e.CellStyle.Font, Brushes.Black, e.CellBounds.X + (firstWidth - textWidth) / 2, top);
                    }
                    // Setting Handled stops the grid from painting its default content on top of
                    // the merged drawing.
                    e.Handled = true;
                }
            }
            else
            {
                // Handled is set and the default background and content are painted explicitly;
                // the result matches normal rendering for these cells.
                e.Handled = true;
                e.PaintBackground(e.CellBounds, true);
                e.PaintContent(e.CellBounds);
            }
        }

        /// <summary>
        /// Refreshes the whole screen from the shared structs in three steps: the text boxes first,
        /// then the header label, then the grid. The save folder and file name written here are the
        /// only source for the file path used by the Graph and Table buttons and by ShowGraph.
        /// </summary>
        public void UpdateWindow()
        {
            int index = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataNewOnly ? 0 : 1;
            MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct info =
                (MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.dataInfoList[index];
            m_MinitypeDataMeterReadEndSaveFolderTextBox.Text = info.m_strNewDataPath;
            m_MinitypeDataMeterReadEndFileNameTextBox.Text = info.m_strNewDataName;

            MinitypeDataMeterReadEndSetDataABS();
            ShowDataInfo();
        }

        /// <summary>
        /// Goes back to device selection by calling the parent MainWindow to switch windows and
        /// then to update window visibility, in that order.
        /// </summary>
        private void MinitypeDataMeterReadEndSelectButton_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).MinitypeDataMeterReadReturnToSelectWindow();
            ((MainWindow)this.ParentForm).MinitypeDataMeterReadWindowVisibleSeting();
        }

        /// <summary>
        /// Asks the parent MainWindow to show child window 0.
        /// </summary>
        private void MinitypeDataMeterReadEndReturnButton_Click(object sender, EventArgs e)
        {
            ((MainWindow)this.ParentForm).ShowOrHideChildWindow(0);
        }

        /// <summary>
        /// Copies the selected device's mode name, serial number and comment into the setup
        /// screen's selection struct before switching, so the setup window opens on the same device
        /// that was just read.
        /// </summary>
        private void MinitypeDataMeterReadEndSetupButton_Click(object sender, EventArgs e)
        {
            DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectModeName = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectModeName;
            DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectSerialNumber = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber;
            DataStructFile.DataStruct.MinitypeDataMeterSetShowEquipmentCheckecSelectStruct.m_strMinitypeDataMeterSetSelectMachineGenusComment = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectMachineGenusComment;
            ((MainWindow)this.ParentForm).MinitypeDataMeterReadToSetupWindow();
        }

        /// <summary>
        /// Writes the read settings to an ini file named after the serial number, for example
        /// REC_123.ini for serial number "123", inside a fixed module folder under the per-user
        /// application data directory.
        /// </summary>
        public void WriteREC()
        {
            string appDataPath = Application.LocalUserAppDataPath;
            // LocalUserAppDataPath ends in a version folder. Cutting at the last separator drops
            // that folder, so the settings path stays the same across versions.
            string settingsPath = appDataPath.Substring(0, appDataPath.LastIndexOf(Path.DirectorySeparatorChar));
            settingsPath += "\\LR5000Setings";
            settingsPath += "\\Module";
            string modulePath = settingsPath + "\\LR5000";
            string fileName = "REC_" + MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber + ".ini";
            ReadOrWriteIniFile.ReadWriteIniFile.WriteRECFileOfMinitypeDataMeter(modulePath + "\\" + fileName);
        }

        /// <summary>
        /// Creates an XML settings file from the read device's settings in recSetting, but only
        /// when none exists yet for the selected serial number. The values are first copied into
        /// the shared MinitypeDataMeterReadNullXmlDataStruct and then written out by
        /// WriteReadNullXmlMinitypeDataMenterSetXmlFile.
        /// </summary>
        public void WriteXML()
        {
            if (ReadOrWriteXmlFile.ReadWriteXml.FindSetXmlFileIsExist(MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber))
            {
                return;
            }

            SerialCommunication.SerialCommunicationClass communication = (SerialCommunication.SerialCommunicationClass)((MainWindow)this.ParentForm).GetCommunicationObject();
            var rec = MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.recSetting;

            // Maps ModuleKind 100 to 108 to a model name string. Any other value matches no case
            // and leaves the model name that the struct already held.
            switch (rec.ModuleKind)
            {
                case 100:
                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5001";
                    break;
                case 101:
                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5011";
                    break;
                case 102:
                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5021";
                    break;
                case 103:
                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5031";
                    break;
                case 104:
                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5041";
                    break;
                case 105:
                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5042";
                    break;
                case 106:
                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5043";
                    break;
                case 107:
                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5051";
                    break;
                case 108:
                    DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetModelName = "LR5061";
                    break;
            }

            // The serial number written to the XML comes from recSetting, not from the serial
            // number selected on screen.
            int serialNumber = rec.SerialNumber;
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iSaveHour = rec.SaveHour;
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetSerialNumber = serialNumber.ToString();
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetMachineGenusComment = rec.ModuleComment;
            // Several fields receive the negation of a recSetting flag before conversion:
            // AutoDispOff here, and Enabled and Filter for each channel. The alarm Output flags
            // are passed unchanged.
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetSaveElectricPowerSet = communication.BoolToInt(!rec.AutoDispOff);
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneRemark = rec.CH1_Comment;
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoRemark = rec.CH2_Comment;

            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneCHUser = communication.BoolToInt(!rec.CH1.Enabled);
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneMeterageArea = rec.CH1.Range;
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneWorryUnnecessarily = communication.BoolToInt(!rec.CH1.Filter);
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneWarmUpTime = rec.CH1.PreheatSec;
            // Numeric settings are stored as strings produced by ToString with the current
            // culture.
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingA = rec.CH1.Scaling.A.ToString();
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingB = rec.CH1.Scaling.B.ToString();
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingUnit = rec.CH1.Scaling.UnitString;
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneUpperLimitValue = rec.CH1.Alarm.HiLimt.ToString();
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneLowerLimitValue = rec.CH1.Alarm.LoLimit.ToString();
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneAlarmInput = communication.BoolToInt(rec.CH1.Alarm.Output);

            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoCHUser = communication.BoolToInt(!rec.CH2.Enabled);
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoMeterageArea = rec.CH2.Range;
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoWorryUnnecessarily = communication.BoolToInt(!rec.CH2.Filter);
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingA = rec.CH2.Scaling.A.ToString();
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingB = rec.CH2.Scaling.B.ToString();
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingUnit = rec.CH2.Scaling.UnitString;
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoUpperLimitValue = rec.CH2.Alarm.HiLimt.ToString();
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoLowerLimitValue = rec.CH2.Alarm.LoLimit.ToString();
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoAlarmInput = communication.BoolToInt(rec.CH2.Alarm.Output);

            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetRegisterInterval = communication.RegisterIntervalIntToString(rec.IntervalIndex);
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetRegisterStartMethod = rec.RecStartMethod;
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetRegisterStartTime = communication.IntTransformString(rec.RecStartTime);
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetRegisterStopMethod = rec.RecStopMethod;
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetRegisterStopTime = communication.IntTransformString(rec.RecStopTime);
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetSavePrecontractTimeData = rec.SaveLastData;
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetRegisterMode = rec.RecMode;

            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHOneIsUsrScaling = rec.CH1.Scaling.Enabeled;
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneOriginalDataA = rec.CH1.Scaling.SourceData1.ToString();
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneOriginalDataB = rec.CH1.Scaling.DestinationData1.ToString();
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingResultA = rec.CH1.Scaling.SourceData2.ToString();
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingResultB = rec.CH1.Scaling.DestinationData2.ToString();
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneAssistantUnit = communication.AssistantUnitIntToString(rec.CH1.Scaling.Exp);
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneLetterColumns = rec.CH1.Scaling.UnitString;
            // A negative DpPoint clears the decimal-point flag and stores place 1; otherwise the
            // flag is set and DpPoint is stored as is. For example, -1 gives false and 1, while 2
            // gives true and 2.
            if (rec.CH1.Scaling.DpPoint < 0)
            {
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHOneRadixPointPlace = false;
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneRadixPointPlace = 1;
            }
            else
            {
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHOneRadixPointPlace = true;
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHOneRadixPointPlace = rec.CH1.Scaling.DpPoint;
            }
            // The original-data and scaling-result fields get fixed values here, whatever
            // recSetting holds.
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneOriginalData = "100";
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHOneScalingResult = "";
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bIsUserTransformColOne = rec.CH1.Scaling.SettingMethod_Example;

            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHTwoIsUsrScaling = rec.CH2.Scaling.Enabeled;
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoOriginalDataA = rec.CH2.Scaling.SourceData1.ToString();
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoOriginalDataB = rec.CH2.Scaling.DestinationData1.ToString();
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingResultA = rec.CH2.Scaling.SourceData2.ToString();
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingResultB = rec.CH2.Scaling.DestinationData2.ToString();
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoAssistantUnit = communication.AssistantUnitIntToString(rec.CH2.Scaling.Exp);
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoLetterColumns = rec.CH2.Scaling.UnitString;
            // Same decimal-point rule as for CH1: a negative DpPoint clears the flag and stores 1.
            if (rec.CH2.Scaling.DpPoint < 0)
            {
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHTwoRadixPointPlace = false;
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoRadixPointPlace = 1;
            }
            else
            {
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHTwoRadixPointPlace = true;
                DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_iEquipmentSetCHTwoRadixPointPlace = rec.CH2.Scaling.DpPoint;
            }
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoOriginalData = "100";
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_strEquipmentSetCHTwoScalingResult = "";
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bIsUserTransformColTwo = rec.CH2.Scaling.SettingMethod_Example;

            // Alarm enable flags are copied last, just before the write call that reads the whole
            // struct.
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHOneIsUserAlarm = rec.CH1.Alarm.Enabled;
            DataStructFile.DataStruct.MinitypeDataMeterReadNullXmlDataStruct.m_bEquipmentSetCHTwoIsUserAlarm = rec.CH2.Alarm.Enabled;

            ReadOrWriteXmlFile.ReadWriteXml.WriteReadNullXmlMinitypeDataMenterSetXmlFile();
        }

        /// <summary>
        /// Opens the viewer in graph mode on the folder and file shown in the text boxes; if the
        /// file name is an absolute path, Path.Combine returns it unchanged.
        /// </summary>
        private void m_MinitypeDataMeterReadEndGraphButton_Click(object sender, EventArgs e)
        {
            string dataFile = Path.Combine(m_MinitypeDataMeterReadEndSaveFolderTextBox.Text, m_MinitypeDataMeterReadEndFileNameTextBox.Text);
            SerialCommunication.ViewerManager.OpenViewer(dataFile, true);
        }

        /// <summary>
        /// Same file path as the Graph button, with false passed to open the viewer in table mode.
        /// </summary>
        private void m_MinitypeDataMeterReadEndTableButton_Click(object sender, EventArgs e)
        {
            string dataFile = Path.Combine(m_MinitypeDataMeterReadEndSaveFolderTextBox.Text, m_MinitypeDataMeterReadEndFileNameTextBox.Text);
            SerialCommunication.ViewerManager.OpenViewer(dataFile, false);
        }

        /// <summary>
        /// Opens the graph viewer on the current data file and then clears the shared m_bGraphShow
        /// flag in MinitypeDataMeterReadOldDeploy.
        /// </summary>
        public void ShowGraph()
        {
            string dataFile = Path.Combine(m_MinitypeDataMeterReadEndSaveFolderTextBox.Text, m_MinitypeDataMeterReadEndFileNameTextBox.Text);
            SerialCommunication.ViewerManager.OpenViewer(dataFile, true);
            MinitypeDataMeterReadDataStructFile.MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bGraphShow = false;
        }

        /// <summary>
        /// Releases the designer container when disposing explicitly, then lets the base class
        /// dispose the child controls.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the control tree with layout suspended and wires the Click and CellPainting
        /// handlers. The blank texts set here are replaced in the constructor, and several of the
        /// grid settings are overridden later by InvalidControl.
        /// </summary>
        private void InitializeComponent()
        {
            DataGridViewCellStyle columnHeadersCellStyle = new DataGridViewCellStyle();
            DataGridViewCellStyle defaultCellStyle = new DataGridViewCellStyle();
            this.groupBox1 = new GroupBox();
            this.m_ShowImageTwoLabel = new Label();
            this.m_MinitypeDataMeterReadEndReturnButton = new Button();
            this.m_MinitypeDataMeterReadEndSelectButton = new Button();
            this.groupBox5 = new GroupBox();
            this.m_MinitypeDataMeterReadEndSetupButton = new Button();
            this.label8 = new Label();
            this.label7 = new Label();
            this.groupBox4 = new GroupBox();
            this.m_MinitypeDataMeterReadEndDataABSDataGridView = new DataGridView();
            this.m_MinitypeDataMeterReadEndTableButton = new Button();
            this.m_MinitypeDataMeterReadEndGraphButton = new Button();
            this.label6 = new Label();
            this.m_MinitypeDataMeterReadEndFileNameTextBox = new TextBox();
            this.label5 = new Label();
            this.m_MinitypeDataMeterReadEndSaveFolderTextBox = new TextBox();
            this.label4 = new Label();
            this.groupBox2 = new GroupBox();
            this.groupBox3 = new GroupBox();
            this.m_MinitypeDataMeterReadEndDataABSLabel = new Label();
            this.label1 = new Label();
            this.groupBox1.SuspendLayout();
            this.groupBox5.SuspendLayout();
            this.groupBox4.SuspendLayout();
            ((ISupportInitialize)(this.m_MinitypeDataMeterReadEndDataABSDataGridView)).BeginInit();
            this.groupBox2.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadEndDataABSLabel);
            this.groupBox1.Controls.Add(this.m_ShowImageTwoLabel);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadEndReturnButton);
            this.groupBox1.Controls.Add(this.m_MinitypeDataMeterReadEndSelectButton);
            this.groupBox1.Controls.Add(this.groupBox5);
            this.groupBox1.Controls.Add(this.groupBox4);
            this.groupBox1.Controls.Add(this.groupBox2);
            this.groupBox1.Location = new Point(0, -3);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new Size(932, 476);
            this.groupBox1.TabIndex = 0;
            this.groupBox1.TabStop = false;
            // 
            // m_ShowImageTwoLabel
            // 
            this.m_ShowImageTwoLabel.Location = new Point(745, 98);
            this.m_ShowImageTwoLabel.Name = "m_ShowImageTwoLabel";
            this.m_ShowImageTwoLabel.Size = new Size(160, 120);
            this.m_ShowImageTwoLabel.TabIndex = 7;
            // 
            // m_MinitypeDataMeterReadEndReturnButton
            // 
            this.m_MinitypeDataMeterReadEndReturnButton.Location = new Point(840, 431);
            this.m_MinitypeDataMeterReadEndReturnButton.Name = "m_MinitypeDataMeterReadEndReturnButton";
            this.m_MinitypeDataMeterReadEndReturnButton.Size = new Size(85, 40);
            this.m_MinitypeDataMeterReadEndReturnButton.TabIndex = 3;
            this.m_MinitypeDataMeterReadEndReturnButton.Text = "  ";
            this.m_MinitypeDataMeterReadEndReturnButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterReadEndReturnButton.Click += new EventHandler(this.MinitypeDataMeterReadEndReturnButton_Click);
            // 
            // m_MinitypeDataMeterReadEndSelectButton
            // 
            this.m_MinitypeDataMeterReadEndSelectButton.Location = new Point(705, 431);
            this.m_MinitypeDataMeterReadEndSelectButton.Name = "m_MinitypeDataMeterReadEndSelectButton";
            this.m_MinitypeDataMeterReadEndSelectButton.Size = new Size(133, 40);
            this.m_MinitypeDataMeterReadEndSelectButton.TabIndex = 2;
            this.m_MinitypeDataMeterReadEndSelectButton.Text = "  ";
            this.m_MinitypeDataMeterReadEndSelectButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterReadEndSelectButton.Click += new EventHandler(this.MinitypeDataMeterReadEndSelectButton_Click);
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.m_MinitypeDataMeterReadEndSetupButton);
            this.groupBox5.Controls.Add(this.label8);
            this.groupBox5.Controls.Add(this.label7);
            this.groupBox5.ForeColor = SystemColors.ControlText;
            this.groupBox5.Location = new Point(18, 365);
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Size = new Size(673, 99);
            this.groupBox5.TabIndex = 1;
            this.groupBox5.TabStop = false;
            this.groupBox5.Text = "  ";
            // 
            // m_MinitypeDataMeterReadEndSetupButton
            // 
            this.m_MinitypeDataMeterReadEndSetupButton.Location = new Point(555, 34);
            this.m_MinitypeDataMeterReadEndSetupButton.Name = "m_MinitypeDataMeterReadEndSetupButton";
            this.m_MinitypeDataMeterReadEndSetupButton.Size = new Size(112, 40);
            this.m_MinitypeDataMeterReadEndSetupButton.TabIndex = 0;
            this.m_MinitypeDataMeterReadEndSetupButton.Text = "  ";
            this.m_MinitypeDataMeterReadEndSetupButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterReadEndSetupButton.Click += new EventHandler(this.MinitypeDataMeterReadEndSetupButton_Click);
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new Point(20, 45);
            this.label8.Name = "label8";
            this.label8.Size = new Size(13, 12);
            this.label8.TabIndex = 1;
            this.label8.Text = "  ";
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new Point(20, 28);
            this.label7.Name = "label7";
            this.label7.Size = new Size(13, 12);
            this.label7.TabIndex = 0;
            this.label7.Text = "  ";
            // 
            // groupBox4
            // 
            this.groupBox4.Controls.Add(this.m_MinitypeDataMeterReadEndDataABSDataGridView);
            this.groupBox4.Controls.Add(this.m_MinitypeDataMeterReadEndTableButton);
            this.groupBox4.Controls.Add(this.m_MinitypeDataMeterReadEndGraphButton);
            this.groupBox4.Controls.Add(this.label6);
            this.groupBox4.Controls.Add(this.m_MinitypeDataMeterReadEndFileNameTextBox);
            this.groupBox4.Controls.Add(this.label5);
            this.groupBox4.Controls.Add(this.m_MinitypeDataMeterReadEndSaveFolderTextBox);
            this.groupBox4.Controls.Add(this.label4);
            this.groupBox4.ForeColor = SystemColors.ControlText;
            this.groupBox4.Location = new Point(18, 84);
            this.groupBox4.Name = "groupBox4";
            this.groupBox4.Size = new Size(673, 268);
            this.groupBox4.TabIndex = 0;
            this.groupBox4.TabStop = false;
            this.groupBox4.Text = "  ";
            // 
            // m_MinitypeDataMeterReadEndDataABSDataGridView
            // 
            this.m_MinitypeDataMeterReadEndDataABSDataGridView.AllowUserToAddRows = false;
            this.m_MinitypeDataMeterReadEndDataABSDataGridView.AllowUserToDeleteRows = false;
            this.m_MinitypeDataMeterReadEndDataABSDataGridView.AllowUserToResizeRows = false;
            this.m_MinitypeDataMeterReadEndDataABSDataGridView.BackgroundColor = SystemColors.ButtonHighlight;
            columnHeadersCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            columnHeadersCellStyle.BackColor = SystemColors.Control;
            columnHeadersCellStyle.Font = new Font("宋体", 9F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            columnHeadersCellStyle.ForeColor = SystemColors.WindowText;
            columnHeadersCellStyle.SelectionBackColor = SystemColors.Highlight;
            columnHeadersCellStyle.SelectionForeColor = SystemColors.HighlightText;
            columnHeadersCellStyle.WrapMode = DataGridViewTriState.True;
            this.m_MinitypeDataMeterReadEndDataABSDataGridView.ColumnHeadersDefaultCellStyle = columnHeadersCellStyle;
            this.m_MinitypeDataMeterReadEndDataABSDataGridView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            defaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            defaultCellStyle.BackColor = SystemColors.Window;
            defaultCellStyle.Font = new Font("宋体", 9F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            defaultCellStyle.ForeColor = SystemColors.ControlText;
            defaultCellStyle.SelectionBackColor = SystemColors.Window;
            defaultCellStyle.SelectionForeColor = SystemColors.ControlText;
            defaultCellStyle.WrapMode = DataGridViewTriState.False;
            this.m_MinitypeDataMeterReadEndDataABSDataGridView.DefaultCellStyle = defaultCellStyle;
            this.m_MinitypeDataMeterReadEndDataABSDataGridView.Location = new Point(34, 112);
            this.m_MinitypeDataMeterReadEndDataABSDataGridView.Name = "m_MinitypeDataMeterReadEndDataABSDataGridView";
            this.m_MinitypeDataMeterReadEndDataABSDataGridView.ReadOnly = true;
            this.m_MinitypeDataMeterReadEndDataABSDataGridView.RowHeadersVisible = false;
            this.m_MinitypeDataMeterReadEndDataABSDataGridView.RowTemplate.Height = 21;
            this.m_MinitypeDataMeterReadEndDataABSDataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            this.m_MinitypeDataMeterReadEndDataABSDataGridView.ShowCellToolTips = false;
            this.m_MinitypeDataMeterReadEndDataABSDataGridView.Size = new Size(515, 150);
            this.m_MinitypeDataMeterReadEndDataABSDataGridView.TabIndex = 3;
            this.m_MinitypeDataMeterReadEndDataABSDataGridView.TabStop = false;
            this.m_MinitypeDataMeterReadEndDataABSDataGridView.CellPainting += new DataGridViewCellPaintingEventHandler(this.MinitypeDataMeterReadEndDataABSDataGridView_CellPainting);
            // 
            // m_MinitypeDataMeterReadEndTableButton
            // 
            this.m_MinitypeDataMeterReadEndTableButton.Location = new Point(555, 127);
            this.m_MinitypeDataMeterReadEndTableButton.Name = "m_MinitypeDataMeterReadEndTableButton";
            this.m_MinitypeDataMeterReadEndTableButton.Size = new Size(112, 40);
            this.m_MinitypeDataMeterReadEndTableButton.TabIndex = 4;
            this.m_MinitypeDataMeterReadEndTableButton.Text = "  ";
            this.m_MinitypeDataMeterReadEndTableButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterReadEndTableButton.Click += new EventHandler(this.m_MinitypeDataMeterReadEndTableButton_Click);
            // 
            // m_MinitypeDataMeterReadEndGraphButton
            // 
            this.m_MinitypeDataMeterReadEndGraphButton.Location = new Point(555, 69);
            this.m_MinitypeDataMeterReadEndGraphButton.Name = "m_MinitypeDataMeterReadEndGraphButton";
            this.m_MinitypeDataMeterReadEndGraphButton.Size = new Size(112, 40);
            this.m_MinitypeDataMeterReadEndGraphButton.TabIndex = 2;
            this.m_MinitypeDataMeterReadEndGraphButton.Text = "  ";
            this.m_MinitypeDataMeterReadEndGraphButton.UseVisualStyleBackColor = true;
            this.m_MinitypeDataMeterReadEndGraphButton.Click += new EventHandler(this.m_MinitypeDataMeterReadEndGraphButton_Click);
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new Point(14, 97);
            this.label6.Name = "label6";
            this.label6.Size = new Size(13, 12);
            this.label6.TabIndex = 4;
            this.label6.Text = "  ";
            // 
            // m_MinitypeDataMeterReadEndFileNameTextBox
            // 
            this.m_MinitypeDataMeterReadEndFileNameTextBox.Location = new Point(34, 69);
            this.m_MinitypeDataMeterReadEndFileNameTextBox.Name = "m_MinitypeDataMeterReadEndFileNameTextBox";
            this.m_MinitypeDataMeterReadEndFileNameTextBox.ReadOnly = true;
            this.m_MinitypeDataMeterReadEndFileNameTextBox.Size = new Size(515, 19);
            this.m_MinitypeDataMeterReadEndFileNameTextBox.TabIndex = 1;
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new Point(14, 54);
            this.label5.Name = "label5";
            this.label5.Size = new Size(13, 12);
            this.label5.TabIndex = 2;
            this.label5.Text = "  ";
            // 
            // m_MinitypeDataMeterReadEndSaveFolderTextBox
            // 
            this.m_MinitypeDataMeterReadEndSaveFolderTextBox.Location = new Point(34, 31);
            this.m_MinitypeDataMeterReadEndSaveFolderTextBox.Name = "m_MinitypeDataMeterReadEndSaveFolderTextBox";
            this.m_MinitypeDataMeterReadEndSaveFolderTextBox.ReadOnly = true;
            this.m_MinitypeDataMeterReadEndSaveFolderTextBox.Size = new Size(515, 19);
            this.m_MinitypeDataMeterReadEndSaveFolderTextBox.TabIndex = 0;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new Point(16, 16);
            this.label4.Name = "label4";
            this.label4.Size = new Size(13, 12);
            this.label4.TabIndex = 0;
            this.label4.Text = "  ";
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.groupBox3);
            this.groupBox2.Controls.Add(this.label1);
            this.groupBox2.Location = new Point(0, 1);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new Size(932, 72);
            this.groupBox2.TabIndex = 2;
            this.groupBox2.TabStop = false;
            // 
            // groupBox3
            // 
            this.groupBox3.Location = new Point(728, 10);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new Size(198, 54);
            this.groupBox3.TabIndex = 2;
            this.groupBox3.TabStop = false;
            // 
            // m_MinitypeDataMeterReadEndDataABSLabel
            // 
            this.m_MinitypeDataMeterReadEndDataABSLabel.BackColor = SystemColors.ControlLightLight;
            this.m_MinitypeDataMeterReadEndDataABSLabel.Location = new Point(730, 19);
            this.m_MinitypeDataMeterReadEndDataABSLabel.Name = "m_MinitypeDataMeterReadEndDataABSLabel";
            this.m_MinitypeDataMeterReadEndDataABSLabel.Size = new Size(194, 43);
            this.m_MinitypeDataMeterReadEndDataABSLabel.TabIndex = 1;
            this.m_MinitypeDataMeterReadEndDataABSLabel.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new Point(6, 15);
            this.label1.Name = "label1";
            this.label1.Size = new Size(13, 12);
            this.label1.TabIndex = 0;
            this.label1.Text = "  ";
            // 
            // IMinitypeDataMeterReadEnd
            // 
            this.AutoScaleDimensions = new SizeF(6F, 12F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.Controls.Add(this.groupBox1);
            this.Name = "IMinitypeDataMeterReadEnd";
            this.Size = new Size(932, 474);
            this.groupBox1.ResumeLayout(false);
            this.groupBox5.ResumeLayout(false);
            this.groupBox5.PerformLayout();
            this.groupBox4.ResumeLayout(false);
            this.groupBox4.PerformLayout();
            ((ISupportInitialize)(this.m_MinitypeDataMeterReadEndDataABSDataGridView)).EndInit();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.ResumeLayout(false);
        }
    }
}
