using System;
using System.Data;
using System.IO;
using System.Windows.Forms;

namespace Daltedor.ClearUpPublic
{
    /// <summary>
    /// One folder side of the copy and delete screens of data clear-up, as the move screen has
    /// them: the recently opened folders, the drives, the folder tree and the records (*.hrp2) of
    /// the chosen folder, with a tick per record on a source side.
    /// </summary>
    internal class ClearUpFolderPane
    {
        /// <summary>
        /// The most records that may be ticked at once.
        /// </summary>
        private const int MaxSelectFileNumbers = 100;

        private readonly ClearUpPublicClass objClearUpPublicClass = new ClearUpPublicClass();
        private readonly ComboBox m_RecentlyOpenedFolderComboBox;
        private readonly ComboBox m_DriveNameComboBox;
        private readonly TreeView m_DisplayFolderNameTreeView;
        private readonly DataGridView m_DisplayDataFileNameDataGridView;
        private readonly Label m_SelectFileNumbersLabel;
        private readonly bool m_bIsRight;

        /// <param name="selectFileNumbersLabel">The count of ticked records of a source side; null
        /// on a destination side, whose records have no tick.</param>
        /// <param name="bIsRight">The right side keeps its own list of recent folders.</param>
        public ClearUpFolderPane(ComboBox recentlyOpenedFolderComboBox, ComboBox driveNameComboBox, TreeView displayFolderNameTreeView, DataGridView displayDataFileNameDataGridView, Label selectFileNumbersLabel, bool bIsRight)
        {
            m_RecentlyOpenedFolderComboBox = recentlyOpenedFolderComboBox;
            m_DriveNameComboBox = driveNameComboBox;
            m_DisplayFolderNameTreeView = displayFolderNameTreeView;
            m_DisplayDataFileNameDataGridView = displayDataFileNameDataGridView;
            m_SelectFileNumbersLabel = selectFileNumbersLabel;
            m_bIsRight = bIsRight;
            m_RecentlyOpenedFolderComboBox.SelectionChangeCommitted += new EventHandler(RecentlyOpenedFolderComboBox_SelectionChangeCommitted);
            m_DriveNameComboBox.SelectionChangeCommitted += new EventHandler(DriveNameComboBox_SelectionChangeCommitted);
            m_DisplayFolderNameTreeView.NodeMouseClick += new TreeNodeMouseClickEventHandler(DisplayFolderNameTreeView_NodeMouseClick);
            m_DisplayDataFileNameDataGridView.CellClick += new DataGridViewCellEventHandler(DisplayDataFileNameDataGridView_CellClick);
        }

        private string DriveName
        {
            get { return m_DriveNameComboBox.SelectedValue.ToString(); }
        }

        private void BindRecentlyOpenFilePath()
        {
            if (m_bIsRight)
            {
                objClearUpPublicClass.BindRecentlyOpenFilePathRight(m_RecentlyOpenedFolderComboBox);
            }
            else
            {
                objClearUpPublicClass.BindRecentlyOpenFilePath(m_RecentlyOpenedFolderComboBox);
            }
        }

        private void DelRecentlyOpendFolder()
        {
            if (m_bIsRight)
            {
                objClearUpPublicClass.DelRecentlyOpendFolderRight(m_RecentlyOpenedFolderComboBox);
            }
            else
            {
                objClearUpPublicClass.DelRecentlyOpendFolder(m_RecentlyOpenedFolderComboBox);
            }
        }

        private void BindFiles(object objFilePath, string strDriveName)
        {
            if (m_SelectFileNumbersLabel != null)
            {
                objClearUpPublicClass.BindXMLFileWithCheckBoxToDataGridView(m_DisplayDataFileNameDataGridView, objFilePath, strDriveName);
            }
            else
            {
                objClearUpPublicClass.BindXMLFileToDataGridView(m_DisplayDataFileNameDataGridView, objFilePath, strDriveName);
            }
            CountSelectFiles();
        }

        /// <summary>
        /// Fills the side: recent folders, drives, the tree opened at the latest folder and its
        /// records.
        /// </summary>
        public void BindData()
        {
            BindRecentlyOpenFilePath();
            objClearUpPublicClass.BindDriverToComboBox(m_DriveNameComboBox, m_RecentlyOpenedFolderComboBox.SelectedItem);
            objClearUpPublicClass.BindDrivesRootFolder(m_DisplayFolderNameTreeView, DriveName);
            objClearUpPublicClass.LocationRecentlyOpenFolder(m_DisplayFolderNameTreeView, m_RecentlyOpenedFolderComboBox.SelectedItem);
            DelRecentlyOpendFolder();
            BindFiles(m_RecentlyOpenedFolderComboBox.SelectedItem, System.IO.Path.GetPathRoot(DriveName));
            objClearUpPublicClass.DeleFileWithNotHave(m_DisplayDataFileNameDataGridView);
        }

        /// <summary>
        /// Fills the recent folders again and shows the records of the latest one.
        /// </summary>
        public void BindRecent()
        {
            BindRecentlyOpenFilePath();
            BindFiles(m_RecentlyOpenedFolderComboBox.SelectedItem, System.IO.Path.GetPathRoot(DriveName));
        }

        /// <summary>
        /// The count of ticked records, shown in the label of a source side.
        /// </summary>
        private void CountSelectFiles()
        {
            DataTable dt = m_DisplayDataFileNameDataGridView.DataSource as DataTable;
            if (m_SelectFileNumbersLabel == null || dt == null)
            {
                return;
            }
            int num = 0;
            foreach (DataRow row in dt.Rows)
            {
                if (row["ClearUpCheckBox"].ToString() == "True")
                {
                    num++;
                }
            }
            m_SelectFileNumbersLabel.Text = num.ToString();
        }

        private void RecentlyOpenedFolderComboBox_SelectionChangeCommitted(object sender, EventArgs e)
        {
            string strFolder = m_RecentlyOpenedFolderComboBox.SelectedItem.ToString();
            if (Directory.Exists(strFolder))
            {
                m_DriveNameComboBox.SelectedValue = System.IO.Path.GetPathRoot(strFolder);
                objClearUpPublicClass.BindDrivesRootFolder(m_DisplayFolderNameTreeView, DriveName);
                objClearUpPublicClass.LocationRecentlyOpenFolder(m_DisplayFolderNameTreeView, strFolder);
                BindFiles(strFolder, null);
                return;
            }
            DelRecentlyOpendFolder();
            objClearUpPublicClass.BindDriverToComboBox(m_DriveNameComboBox, m_RecentlyOpenedFolderComboBox.SelectedItem);
            objClearUpPublicClass.BindDrivesRootFolder(m_DisplayFolderNameTreeView, DriveName);
            objClearUpPublicClass.LocationRecentlyOpenFolder(m_DisplayFolderNameTreeView, m_RecentlyOpenedFolderComboBox.SelectedItem);
            BindFiles(m_RecentlyOpenedFolderComboBox.SelectedItem, System.IO.Path.GetPathRoot(DriveName));
            objClearUpPublicClass.DeleFileWithNotHave(m_DisplayDataFileNameDataGridView);
        }

        private void DriveNameComboBox_SelectionChangeCommitted(object sender, EventArgs e)
        {
            objClearUpPublicClass.BindDrivesRootFolder(m_DisplayFolderNameTreeView, DriveName);
            BindFiles(null, System.IO.Path.GetPathRoot(DriveName));
        }

        private void DisplayFolderNameTreeView_NodeMouseClick(object sender, TreeNodeMouseClickEventArgs e)
        {
            if (e.Button != MouseButtons.Left)
            {
                return;
            }
            if (!objClearUpPublicClass.CheckDataFolder(e.Node.Name))
            {
                objClearUpPublicClass.AddFolderChildWithTreeView(e.Node);
            }
            else
            {
                objClearUpPublicClass.AddFolderNotHrpWithTreeView(e.Node);
            }
            BindFiles(e.Node.Name, System.IO.Path.GetPathRoot(DriveName));
        }

        /// <summary>
        /// The tick column of a source side turns a record's tick on and off, up to
        /// MaxSelectFileNumbers ticked records; any other column shows the record's path in full.
        /// </summary>
        private void DisplayDataFileNameDataGridView_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0)
            {
                return;
            }
            DataGridViewRow row = m_DisplayDataFileNameDataGridView.Rows[e.RowIndex];
            if (m_SelectFileNumbersLabel != null && e.ColumnIndex == 0)
            {
                bool bIsSelect = (bool)row.Cells[0].Value;
                if (!bIsSelect && Convert.ToInt32(m_SelectFileNumbersLabel.Text) >= MaxSelectFileNumbers)
                {
                    return;
                }
                row.Cells[0].Value = !bIsSelect;
                m_SelectFileNumbersLabel.Text = (Convert.ToInt32(m_SelectFileNumbersLabel.Text) + (bIsSelect ? -1 : 1)).ToString();
                return;
            }
            IClearUpShowMessage frmShowMessage = new IClearUpShowMessage(row.Cells[m_SelectFileNumbersLabel != null ? 2 : 1].Value.ToString());
            frmShowMessage.ShowDialog();
        }
    }
}
