/*
 * Implements three file operations for the clear-up windows: copy and move ".hrp2" data files,
 * each with any folder of the same base name beside it, from a left list to a right folder, and
 * delete them from a single list. Every operation follows the same order: read the grid's bound
 * DataTable, work out the left and right folder paths, commit the pending checkbox edit, collect
 * the ticked rows, confirm with the user, and then process rows one by one behind a
 * ClearUpProgressBar while the form is disabled. Copy and move first reject name clashes against
 * the right list. A successful pass saves the recently opened folders and writes the options XML
 * file. Copy and move then rebind the right grid from the destination folder, and delete removes
 * each processed row from its own table.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.IO;
using System.Threading;
using System.Data;
using System.Resources;

namespace Daltedor
{
    /// <summary>
    /// 主 UI 類別
    /// </summary>
    public partial class MainWindow : System.Windows.Forms.Form
    {
        /// <summary>
        /// 「下載」複製 Data 檔( 單選或複選 )，可跨目錄複製。
        /// </summary>
        public void  OperationClearUpCopyWindows()
        {
            string strWord;
            // Resource strings store line breaks as the literal characters
            // backslash-r-backslash-n, and Replace turns them into a real CR LF so the message box
            // shows separate lines; every message in this file is built this way.
            string strTitle = rm.GetString("Res_InvalidChildWindow").Replace("\\r\\n", "\r\n");
            ClearUpProgressBar progressBar = null;
            // Starts true so that, when no checked file clashes by name with the right list, the
            // overwrite branch goes ahead without asking.
            bool bKill = true;

            // The "as" cast yields null when a grid is not bound to a DataTable; the next check
            // treats null the same as an empty left list.
            DataTable dtLeft = m_ClearUpCopy.m_ClearUpCopyDisplayDataFileNameLeftDataGridView.DataSource as DataTable;
            DataTable dtRight = m_ClearUpCopy.m_ClearUpCopyDisplayDataFileNameRightDataGridView.DataSource as DataTable;
            string strRecentlyPathLeft = null;
            string strRecentlyPathRight = null;

            if (dtLeft == null || dtLeft.Rows.Count == 0)
            {
                strWord = rm.GetString("Res_OCUCopyWindows1").Replace("\\r\\n", "\r\n");
                System.Windows.Forms.MessageBox.Show(strWord, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            /// 根據檔案是否來自剛剛開啟的目錄, 來下決定要哪種儲存 RecentlyOpened
            if (m_ClearUpCopy.m_ClearUpCopyDisplayFolderNameLeftTreeView.SelectedNode == null)
            {
                // No folder is selected in the tree, so the drive chosen is used as the path,
                // e.g. "C:" (its root without the trailing backslash).
                strRecentlyPathLeft = m_ClearUpCopy.m_ClearUpCopyDriveNameLeftComboBox.SelectedValue.ToString().TrimEnd('\\');
            }
            else
            {
                // The selected node's Name is used as the full folder path; later code appends
                // "\\" and a file name to it.
                strRecentlyPathLeft = m_ClearUpCopy.m_ClearUpCopyDisplayFolderNameLeftTreeView.SelectedNode.Name.ToString();
            }

            if (m_ClearUpCopy.m_ClearUpCopyDisplayFolderNameRightTreeView.SelectedNode == null)
            {
                // The right path is the copy destination, so each later target is built as
                // strRecentlyPathRight + "\\" + name.
                strRecentlyPathRight = m_ClearUpCopy.m_ClearUpCopyDriveNameRightComboBox.SelectedValue.ToString().TrimEnd('\\');
            }
            else
            {
                strRecentlyPathRight = m_ClearUpCopy.m_ClearUpCopyDisplayFolderNameRightTreeView.SelectedNode.Name.ToString();
            }

            /// 表示清單中無檔案被勾選
            // The tick of the current row is still an edit of it (Mono); Select reads the rows
            // as they are after it.
            m_ClearUpCopy.m_ClearUpCopyDisplayDataFileNameLeftDataGridView.BindingContext[dtLeft].EndCurrentEdit();
            // The filter compares the checkbox column as the text 'True', so only ticked rows
            // count; a table with rows but none ticked gets the same warning as an empty one.
            if (dtLeft.Select("ClearUpCheckBox='True'").Length == 0)
            {
                strWord = rm.GetString("Res_OCUCopyWindows1").Replace("\\r\\n", "\r\n");
                System.Windows.Forms.MessageBox.Show(strWord, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            strWord = rm.GetString("Res_OCUCopyWindows2").Replace("\\r\\n", "\r\n");
            // Choosing No stops here, before any file is touched or any setting saved.
            if (System.Windows.Forms.MessageBox.Show(strWord, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) == DialogResult.No)
            {
                return;
            }

            // Select runs again after the dialog and returns a new array of the ticked rows in
            // table order; the loops below walk this array, not dtLeft.Rows.
            DataRow[] dataRowSelect = dtLeft.Select("ClearUpCheckBox='True'");
            // Stays true only while no ticked left FileName equals any FileName in the right list;
            // the first match ends both loops.
            bool testSwitch = true;

            // A null dtRight means the right grid has no table, so the clash check is skipped and
            // the empty-destination branch below is taken.
            if (dataRowSelect != null && dtRight != null)
            {
                for (int i = 0; i < dataRowSelect.Length; i++)
                {
                    if (!testSwitch)
                    {
                        break;//跳出for迴圈,彈出訊息
                    }
                    for (int j = 0; j < dtRight.Rows.Count; j++)
                    {
                        // Equals is an exact ordinal match, so "a" and "A" are not treated as the
                        // same name.
                        if (dataRowSelect[i]["FileName"].ToString().Equals(dtRight.Rows[j]["FileName"].ToString()))
                        {
                            testSwitch = false;
                            break;
                        }
                    }
                }
            }

            if (!testSwitch)
            {
                strWord = rm.GetString("Res_OCUCopyWindows3").Replace("\\r\\n", "\r\n");
                System.Windows.Forms.MessageBox.Show(strWord, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            // Empty destination list: nothing there can be overwritten, so copying starts without
            // an overwrite prompt.
            if (dtRight == null || dtRight.Rows.Count == 0)
            {
                try
                {
                    strWord = rm.GetString("Res_OCUCopyWindows4").Replace("\\r\\n", "\r\n");
                    progressBar = new ClearUpProgressBar(100, strWord, true);

                    // Progress step per file, e.g. 3 files give 100 / 3 = 33, and the bar reaches
                    // 99 after all three; with more than 100 files the integer division gives 0.
                    int count = 100 / dataRowSelect.Length;
                    // The form is disabled because DoEvents below still processes input, and the
                    // user must not start another operation in the middle of the loop.
                    this.Enabled = false;
                    foreach (DataRow theRow in dataRowSelect)
                    {
                        //處理檔案
                        if (File.Exists(theRow["FilePathName"].ToString()))
                        {
                            // The target is named from FileName plus ".hrp2", e.g. FileName "a"
                            // and destination "D:\\out" give "D:\\out\\a.hrp2", and an existing
                            // file there is overwritten.
                            File.Copy(theRow["FilePathName"].ToString(), strRecentlyPathRight + "\\" + theRow["FileName"].ToString() + ".hrp2", true);
                        }

                        //處理資料夾
                        if (Directory.Exists(Path.GetDirectoryName(theRow["FilePathName"].ToString()) + "\\" + Path.GetFileNameWithoutExtension(theRow["FilePathName"].ToString())))
                        {
                            // FileAndFolderCopy takes the destination first and the source second:
                            // "C:\\src\\a.hrp2" has its sibling folder "C:\\src\\a" copied to
                            // "D:\\out\\a".
                            FileAndFolderCopy(strRecentlyPathRight + "\\" + Path.GetFileNameWithoutExtension(theRow["FilePathName"].ToString()), Path.GetDirectoryName(theRow["FilePathName"].ToString()) + "\\" + Path.GetFileNameWithoutExtension(theRow["FilePathName"].ToString()));
                        }

                        // A true result from ProgressStep ends the loop early, and the remaining
                        // ticked files are not copied.
                        if (progressBar.ProgressStep(count))
                        {
                            break;
                        }

                        System.Windows.Forms.Application.DoEvents();
                        // DoEvents lets the progress bar repaint, and the one-second pause means
                        // ten files take at least ten seconds.
                        Thread.Sleep(1000);
                    }
                    this.Enabled = true;
                    // These saves run only if the loop finishes or breaks without an exception; an
                    // IOException jumps past them to the catch.
                    SaveRecentlyOpenFolder(m_ClearUpCopy.m_ClearUpCopyRecentlyOpenedFolderLeftComboBox, strRecentlyPathLeft);
                    SaveRecentlyOpenFolderRight(m_ClearUpCopy.m_ClearUpCopyRecentlyOpenedFolderRightComboBox, strRecentlyPathRight);
                    ReadOrWriteXmlFile.ReadWriteXml.WriteOptionSetXmlFile();
                }
                catch (IOException ioEx)
                {
                    // Only IOException is caught here, and it ends the whole loop at the failing
                    // file; any other exception passes up after the finally block runs.
                    System.Windows.Forms.MessageBox.Show(ioEx.ToString());
                }
                finally
                {
                    this.Enabled = true;
                    // The finally block re-enables the form and closes the progress bar whether
                    // the loop finished, broke early or threw.
                    progressBar.Dispose();
                }
            }
            else
            {
                foreach (DataRow theRow in dataRowSelect)//判斷最右方清單是否已經有檔案存在
                {
                    // If a ticked file's path equals its own would-be target, the left and right
                    // folders are the same one, so the operation stops before copying a file onto
                    // itself.
                    if (string.Compare(theRow["FilePathName"].ToString(), strRecentlyPathRight + "\\" + theRow["FileName"].ToString() + ".hrp2") == 0)
                    {
                        strWord = rm.GetString("Res_OCUCopyWindows5").Replace("\\r\\n", "\r\n");
                        System.Windows.Forms.MessageBox.Show(strWord, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        return;
                    }
                }

                for (int i = 0; i < dataRowSelect.Length; i++)
                {
                    for (int j = 0; j < dtRight.Rows.Count; j++)//判斷檔名是否有重複
                    {
                        // Each slice starts at the last "\\" or "/", so it keeps the separator,
                        // e.g. "C:\\x\\a.hrp2" gives "\\a.hrp2"; equal slices mean the file would
                        // overwrite one already listed on the right.
                        if (dataRowSelect[i]["FilePathName"].ToString().Substring(dataRowSelect[i]["FilePathName"].ToString().LastIndexOfAny(new char[] { '\\', '/' })) == dtRight.Rows[j]["FilePathName"].ToString().Substring(dtRight.Rows[j]["FilePathName"].ToString().LastIndexOfAny(new char[] { '\\', '/' })))
                        {
                            bKill = false;
                            break;
                        }
                    }

                    if (!bKill)
                    {
                        break;
                    }
                }

                if (!bKill)//輸出訊息
                {
                    strWord = rm.GetString("Res_OCUCopyWindows6").Replace("\\r\\n", "\r\n");
                    // Yes allows overwriting. No sets bKill false, which skips the copy, but the
                    // rebinding block at the end of the method still runs.
                    if (System.Windows.Forms.MessageBox.Show(strWord, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.Yes)
                    {
                        bKill = true;
                    }
                    else
                    {
                        bKill = false;
                    }
                }
                if (bKill)
                {
                    try
                    {
                        strWord = rm.GetString("Res_OCUCopyWindows4").Replace("\\r\\n", "\r\n");
                        progressBar = new ClearUpProgressBar(100, strWord, true);
                        int count = 100 / dataRowSelect.Length;
                        this.Enabled = false;

                        foreach (DataRow theRow in dataRowSelect)
                        {
                            // This branch has no File.Exists check: a missing source throws
                            // FileNotFoundException, which is an IOException and is reported by
                            // the catch below, ending the loop.
                            File.Copy(theRow["FilePathName"].ToString(), strRecentlyPathRight + "\\" + theRow["FileName"].ToString() + ".hrp2", true);

                            if (Directory.Exists(strRecentlyPathRight + "\\" + theRow["FileName"].ToString()))
                            {
                                DirectoryInfo di = new DirectoryInfo(strRecentlyPathRight + "\\" + theRow["FileName"].ToString());
                                // An existing destination folder is deleted recursively first, so
                                // the copied folder replaces it instead of being merged into it.
                                di.Delete(true);
                            }

                            // Here the source folder is found from FileName in the source file's
                            // directory, whereas the empty-destination branch derives it from the
                            // file name without extension.
                            if (Directory.Exists(Path.GetDirectoryName(theRow["FilePathName"].ToString()) + "\\" + theRow["FileName"].ToString()))
                            {
                                FileAndFolderCopy(strRecentlyPathRight + "\\" + theRow["FileName"].ToString(), Path.GetDirectoryName(theRow["FilePathName"].ToString()) + "\\" + theRow["FileName"].ToString());
                            }

                            if (progressBar.ProgressStep(count))
                            {
                                break;
                            }

                            System.Windows.Forms.Application.DoEvents();
                            // Half-second pause per file, so this branch runs at about twice the
                            // pace of the empty-destination branch.
                            Thread.Sleep(500);
                        }
                        this.Enabled = true;
                        SaveRecentlyOpenFolder(m_ClearUpCopy.m_ClearUpCopyRecentlyOpenedFolderLeftComboBox, strRecentlyPathLeft);
                        SaveRecentlyOpenFolderRight(m_ClearUpCopy.m_ClearUpCopyRecentlyOpenedFolderRightComboBox, strRecentlyPathRight);
                        ReadOrWriteXmlFile.ReadWriteXml.WriteOptionSetXmlFile();
                    }
                    catch (IOException ioEx)
                    {
                        System.Windows.Forms.MessageBox.Show(ioEx.ToString());
                    }
                    finally
                    {
                        this.Enabled = true;
                        progressBar.Dispose();
                    }
                }
            }
            {
                // This block runs after either branch, also when the overwrite was declined or an
                // IOException was caught, so the right grid always shows what is actually in the
                // destination folder.
                ClearUpPublic.ClearUpPublicClass clearUpPublicClass = new ClearUpPublic.ClearUpPublicClass();
                // The path is passed with a trailing backslash, e.g. "D:\\out\\".
                clearUpPublicClass.BindXMLFileToDataGridView(m_ClearUpCopy.m_ClearUpCopyDisplayDataFileNameRightDataGridView, strRecentlyPathRight + "\\", null);
                ReadOrWriteXmlFile.ReadWriteXml.WriteOptionSetXmlFile();
                m_ClearUpCopy.BindRecent();
            }
        }

        /// <summary>
        /// 刪除選取的 Data 檔( 單選或複選 )
        /// </summary>
        public void OperationClearUpDeleteWindows()
        {
            string strWord;
            // Delete uses its own resource keys but builds every message the same way as the copy
            // method.
            string strTitle = rm.GetString("Res_InvalidChildWindow").Replace("\\r\\n", "\r\n");
            ClearUpProgressBar progressBar = null;
            DataTable dt = m_ClearUpDelete.m_ClearUpDeleteDataFileNameDataGridView.DataSource as DataTable;
            string strRecentlyPath = null;


            // A missing or empty table ends the method with the same warning that is used when no
            // row is ticked.
            if (dt == null || dt.Rows.Count == 0)
            {
                strWord = rm.GetString("Res_OCUDeleteWindows1").Replace("\\r\\n", "\r\n");
                System.Windows.Forms.MessageBox.Show(strWord, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            if (m_ClearUpDelete.m_ClearUpDeleteDisplayFolderNameTreeView.SelectedNode == null)
            {
                // The drive chosen gives a drive path such as "D:" when no folder node is
                // selected.
                strRecentlyPath = m_ClearUpDelete.m_ClearUpDeleteDriveNameComboBox.SelectedValue.ToString().TrimEnd('\\');
            }
            else
            {
                // The selected node's Name is the folder path saved as recently opened once the
                // deletion finishes.
                strRecentlyPath = m_ClearUpDelete.m_ClearUpDeleteDisplayFolderNameTreeView.SelectedNode.Name.ToString();
            }

            // The array is separate from dt.Rows, so removing rows from dt inside the loop does
            // not disturb the foreach. The tick of the current row is still an edit of it (Mono);
            // Select reads the rows as they are after it.
            m_ClearUpDelete.m_ClearUpDeleteDataFileNameDataGridView.BindingContext[dt].EndCurrentEdit();
            DataRow[] dataRowSelect = dt.Select("ClearUpCheckBox='True'");

            // No ticked rows means there is nothing to delete, so the method warns and returns
            // before asking for confirmation.
            if (dataRowSelect.Length == 0)
            {
                strWord = rm.GetString("Res_OCUDeleteWindows1").Replace("\\r\\n", "\r\n");
                System.Windows.Forms.MessageBox.Show(strWord, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            strWord = rm.GetString("Res_OCUDeleteWindows2").Replace("\\r\\n", "\r\n");
            // The confirmation uses a warning icon, and No returns with nothing deleted.
            if (System.Windows.Forms.MessageBox.Show(strWord, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.No)
            {
                return;
            }


            if (dataRowSelect != null && dataRowSelect.Length > 0)
            {
                try
                {
                    strWord = rm.GetString("Res_OCUDeleteWindows3").Replace("\\r\\n", "\r\n");
                    progressBar = new ClearUpProgressBar(100, strWord, true);
                    // Step size as in copy, e.g. 4 ticked files give 25 per file and the bar ends
                    // at 100.
                    int count = 100 / dataRowSelect.Length;
                    this.Enabled = false;
                    foreach (DataRow theRow in dataRowSelect)
                    {
                        string filePath = theRow["FilePathName"].ToString();
                        // The existence check lets a row whose file is already gone still have its
                        // folder removed and its row dropped.
                        if (File.Exists(filePath))
                        {
                            File.Delete(filePath);
                        }
                        // Replace removes every ".hrp2" in the path, e.g. "C:\\d\\a.hrp2" gives
                        // the folder "C:\\d\\a".
                        string folderPath = theRow["FilePathName"].ToString().Replace(".hrp2", "");
                        if (Directory.Exists(folderPath))
                        {
                            // The recursive flag removes the folder together with everything
                            // inside it.
                            Directory.Delete(folderPath, true);
                        }
                        // The row leaves the bound table right away, so the grid drops it even if
                        // a later file fails.
                        dt.Rows.Remove(theRow);
                        // The label holds the count of checked files and drops by one per row.
                        // Text that is not a number throws here, and the catch below reports it.
                        m_ClearUpDelete.m_ClearUpDeleteSelectFileNumbersLable.Text =
                            (Convert.ToInt32(m_ClearUpDelete.m_ClearUpDeleteSelectFileNumbersLable.Text) - 1).ToString();

                        // Breaking here leaves later ticked rows in the table and their files on
                        // disk.
                        if (progressBar.ProgressStep(count))
                        {
                            break;
                        }

                        System.Windows.Forms.Application.DoEvents();
                        Thread.Sleep(500);
                    }
                    this.Enabled = true;
                    // The folder is saved as recently opened and the options file is written only
                    // when no exception was thrown.
                    SaveRecentlyOpenFolder(m_ClearUpDelete.m_ClearUpDeleteRecentlyOpenedFolderComboBox, strRecentlyPath);
                    ReadOrWriteXmlFile.ReadWriteXml.WriteOptionSetXmlFile();
                    m_ClearUpDelete.BindRecent();
                }
                catch (Exception ex)
                {
                    // Delete catches every exception type, unlike copy and move, so a failure is
                    // shown in a message and the method returns normally.
                    System.Windows.Forms.MessageBox.Show(ex.ToString());
                }
                finally
                {
                    this.Enabled = true;
                    // Re-enables the form and disposes the bar on every path out of the try block.
                    progressBar.Dispose();
                }
            }
        }

        /// <summary>
        /// 「下載」搬移 Data 檔( 單選或複選 )
        /// </summary>
        public void OperationClearUpMoveWindows()
        {
            string strWord;
            string strTitle = rm.GetString("Res_InvalidChildWindow").Replace("\\r\\n", "\r\n");
            ClearUpProgressBar progressBar = null;
            bool bKill = true;

            // Move reads both grids like copy; the left rows are removed as each file is moved.
            DataTable dtLeft = m_ClearUpMove.m_ClearUpMoveDisplayDataFileNameLeftDataGridView.DataSource as DataTable;
            DataTable dtRight = m_ClearUpMove.m_ClearUpMoveDisplayDataFileNameRightDataGridView.DataSource as DataTable;
            string strRecentlyPathLeft = null;
            string strRecentlyPathRight = null;



            if (dtLeft == null || dtLeft.Rows.Count == 0)
            {
                strWord = rm.GetString("Res_OCUMoveWindows1").Replace("\\r\\n", "\r\n");
                System.Windows.Forms.MessageBox.Show(strWord, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            /// 根據檔案是否來自剛剛開啟的目錄, 來下決定要哪種儲存 RecentlyOpened
            if (m_ClearUpMove.m_ClearUpMoveDisplayFolderNameLeftTreeView.SelectedNode == null)
            {
                // The drive path used for the left side is the drive chosen, e.g. "E:".
                strRecentlyPathLeft = m_ClearUpMove.m_ClearUpMoveDriveNameLeftComboBox.SelectedValue.ToString().TrimEnd('\\');
            }
            else
            {
                // The left folder path is saved as recently opened after a successful move.
                strRecentlyPathLeft = m_ClearUpMove.m_ClearUpMoveDisplayFolderNameLeftTreeView.SelectedNode.Name.ToString();
            }

            if (m_ClearUpMove.m_ClearUpMoveDisplayFolderNameRightTreeView.SelectedNode == null)
            {
                // The right side gives the destination folder; with no node selected it falls back
                // to the chosen drive.
                strRecentlyPathRight = m_ClearUpMove.m_ClearUpMoveDriveNameRightComboBox.SelectedValue.ToString().TrimEnd('\\');
            }
            else
            {
                strRecentlyPathRight = m_ClearUpMove.m_ClearUpMoveDisplayFolderNameRightTreeView.SelectedNode.Name.ToString();
            }

            /// 表示清單中無檔案被勾選
            // The tick of the current row is still an edit of it (Mono); Select reads the rows
            // as they are after it.
            m_ClearUpMove.m_ClearUpMoveDisplayDataFileNameLeftDataGridView.BindingContext[dtLeft].EndCurrentEdit();
            // Commits the pending tick first, then checks that at least one row is ticked before
            // going on.
            if (dtLeft.Select("ClearUpCheckBox='True'").Length == 0)
            {
                strWord = rm.GetString("Res_OCUMoveWindows1").Replace("\\r\\n", "\r\n");
                System.Windows.Forms.MessageBox.Show(strWord, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            strWord = rm.GetString("Res_OCUMoveWindows2").Replace("\\r\\n", "\r\n");
            // Unlike copy, this confirmation shows a warning icon, since the source files are
            // removed.
            if (System.Windows.Forms.MessageBox.Show(strWord, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.No)
            {
                return;
            }

            // The ticked rows are copied into an array, so removing them from dtLeft inside the
            // loops does not disturb iteration.
            DataRow[] dataRowSelect = dtLeft.Select("ClearUpCheckBox='True'");
            // Same exact FileName clash test as in copy; any match stops the move with a warning.
            bool testSwitch = true;

            if (dataRowSelect != null && dtRight != null)
            {
                for (int i = 0; i < dataRowSelect.Length; i++)
                {
                    if (!testSwitch)
                    {
                        break;//跳出for迴圈,彈出訊息
                    }
                    for (int j = 0; j < dtRight.Rows.Count; j++)
                    {
                        if (dataRowSelect[i]["FileName"].ToString().Equals(dtRight.Rows[j]["FileName"].ToString()))
                        {
                            testSwitch = false;
                            break;
                        }
                    }
                }
            }

            if (!testSwitch)
            {
                strWord = rm.GetString("Res_OCUMoveWindows3").Replace("\\r\\n", "\r\n");
                System.Windows.Forms.MessageBox.Show(strWord, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }


            // With the destination list empty or unbound, files move without an overwrite prompt.
            if (dtRight == null || dtRight.Rows.Count == 0)
            {
                try
                {
                    strWord = rm.GetString("Res_OCUMoveWindows4").Replace("\\r\\n", "\r\n");
                    progressBar = new ClearUpProgressBar(100, strWord, true);

                    // Per-file step, e.g. 2 files give 50 each.
                    int count = 100 / dataRowSelect.Length;
                    this.Enabled = false;
                    string filePath;
                    string folderPath;
                    foreach (DataRow theRow in dataRowSelect)
                    {
                        //處理檔案
                        filePath = theRow["FilePathName"].ToString();
                        if (File.Exists(filePath))
                        {
                            // The copy happens before the source is deleted, so an IOException
                            // during the copy leaves the source file in place.
                            File.Copy(filePath, strRecentlyPathRight + "\\" + theRow["FileName"].ToString() + ".hrp2", true);
                        }

                        //處理資料夾
                        folderPath = theRow["FilePathName"].ToString().Replace(".hrp2", "");
                        if (Directory.Exists(folderPath))
                        {
                            // The folder is the file path without ".hrp2" and is copied to the
                            // destination under FileName.
                            FileAndFolderCopy(strRecentlyPathRight + "\\" + theRow["FileName"].ToString(), folderPath);
                        }

                        // File.Delete does not throw when the file is already absent, so a row
                        // with only a folder still moves on.
                        File.Delete(filePath);
                        // The source folder is removed through DeleteDir after its copy.
                        DeleteDir(folderPath);

                        // Removing the row takes the moved file out of the left grid at once.
                        dtLeft.Rows.Remove(theRow);
                        // The selected-count label drops by one for each moved file; text that is
                        // not a number throws FormatException, which this IOException catch does
                        // not handle.
                        m_ClearUpMove.m_ClearUpMoveSelectFileNumbersLable.Text = (Convert.ToInt32(m_ClearUpMove.m_ClearUpMoveSelectFileNumbersLable.Text) - 1).ToString();

                        // Stopping here leaves the remaining ticked rows unmoved and still listed
                        // on the left.
                        if (progressBar.ProgressStep(count))
                        {
                            break;
                        }

                        System.Windows.Forms.Application.DoEvents();
                        Thread.Sleep(500);
                    }
                    this.Enabled = true;

                    // Both recent-folder lists and the options file are saved only after a pass
                    // without an exception.
                    SaveRecentlyOpenFolder(m_ClearUpMove.m_ClearUpMoveRecentlyOpenedFolderLeftComboBox, strRecentlyPathLeft);
                    SaveRecentlyOpenFolderRight(m_ClearUpMove.m_ClearUpMoveRecentlyOpenedFolderRightComboBox, strRecentlyPathRight);
                    ReadOrWriteXmlFile.ReadWriteXml.WriteOptionSetXmlFile();
                }
                catch (IOException ioEx)
                {
                    // The IOException is shown, and the rows moved before it stay moved.
                    System.Windows.Forms.MessageBox.Show(ioEx.ToString());
                }
                finally
                {
                    this.Enabled = true;
                    progressBar.Dispose();
                }
            }
            else
            {
                foreach (DataRow theRow in dataRowSelect)//判斷最右方清單是否已經有檔案存在
                {
                    // A source path equal to its target means the left and right folders are the
                    // same, so moving would delete the file it just copied; the method returns.
                    if (string.Compare(theRow["FilePathName"].ToString(), strRecentlyPathRight + "\\" + theRow["FileName"].ToString() + ".hrp2") == 0)
                    {
                        strWord = rm.GetString("Res_OCUMoveWindows5").Replace("\\r\\n", "\r\n");
                        System.Windows.Forms.MessageBox.Show(strWord, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        return;
                    }
                }

                for (int i = 0; i < dataRowSelect.Length; i++)
                {
                    for (int j = 0; j < dtRight.Rows.Count; j++)//判斷檔名是否有重複
                    {
                        // Compares the last path segment together with its separator, as in copy,
                        // e.g. "\\b.hrp2" against "\\b.hrp2".
                        if (dataRowSelect[i]["FilePathName"].ToString().Substring(dataRowSelect[i]["FilePathName"].ToString().LastIndexOfAny(new char[] { '\\', '/' }))
                            == dtRight.Rows[j]["FilePathName"].ToString().Substring(dtRight.Rows[j]["FilePathName"].ToString().LastIndexOfAny(new char[] { '\\', '/' })))
                        {
                            bKill = false;
                            break;
                        }
                    }
                    if (!bKill)
                    {
                        break;
                    }
                }

                if (!bKill)
                {
                    strWord = rm.GetString("Res_OCUMoveWindows6").Replace("\\r\\n", "\r\n");
                    if (System.Windows.Forms.MessageBox.Show(strWord, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.Yes)
                    {
                        bKill = true;
                    }
                    else
                    {
                        // Unlike copy, declining the overwrite returns at once, so the right grid
                        // is not rebound.
                        return;
                    }
                }

                if (bKill)
                {
                    try
                    {
                        // This branch uses a different progress text resource from the
                        // empty-destination branch.
                        strWord = rm.GetString("Res_OCUMoveWindows7").Replace("\\r\\n", "\r\n");
                        progressBar = new ClearUpProgressBar(100, strWord, true);

                        int count = 100 / dataRowSelect.Length;
                        this.Enabled = false;
                        string filePath;
                        string folderPath;
                        foreach (DataRow theRow in dataRowSelect)
                        {
                            //處理檔案
                            filePath = theRow["FilePathName"].ToString();
                            if (File.Exists(filePath))
                            {
                                // An existing target is overwritten, as the user agreed to above.
                                File.Copy(theRow["FilePathName"].ToString(),
                                    strRecentlyPathRight + "\\" + theRow["FileName"].ToString() + ".hrp2", true);
                            }

                            //處理資料夾
                            folderPath = theRow["FilePathName"].ToString().Replace(".hrp2", "");
                            if (Directory.Exists(folderPath))
                            {
                                FileAndFolderCopy(strRecentlyPathRight + "\\" + theRow["FileName"].ToString(), folderPath);
                            }

                            // The source file is deleted only after the copy, so a failed copy
                            // keeps the original.
                            File.Delete(filePath);
                            // The source folder goes through DeleteDir after its contents were
                            // copied.
                            DeleteDir(folderPath);

                            // The moved row is removed from the left table, which updates the
                            // grid.
                            dtLeft.Rows.Remove(theRow);

                            // Keeps the count label in step with the number of ticked rows still
                            // listed.
                            m_ClearUpMove.m_ClearUpMoveSelectFileNumbersLable.Text = (Convert.ToInt32(m_ClearUpMove.m_ClearUpMoveSelectFileNumbersLable.Text) - 1).ToString();

                            if (progressBar.ProgressStep(count))
                            {
                                break;
                            }

                            System.Windows.Forms.Application.DoEvents();
                            Thread.Sleep(500);
                        }
                        // Re-enabled here and again in the finally block, so the saves below run
                        // with the form active.
                        this.Enabled = true;

                        SaveRecentlyOpenFolder(m_ClearUpMove.m_ClearUpMoveRecentlyOpenedFolderLeftComboBox, strRecentlyPathLeft);
                        SaveRecentlyOpenFolderRight(m_ClearUpMove.m_ClearUpMoveRecentlyOpenedFolderRightComboBox, strRecentlyPathRight);
                        ReadOrWriteXmlFile.ReadWriteXml.WriteOptionSetXmlFile();
                    }
                    catch (IOException ioEx)
                    {
                        // Only IOException is reported here; other exceptions pass up after the
                        // finally block runs.
                        System.Windows.Forms.MessageBox.Show(ioEx.ToString());
                    }
                    finally
                    {
                        this.Enabled = true;
                        progressBar.Dispose();
                    }
                }
            }
            {
                // Runs when the method did not return earlier, so the right grid is rebound after
                // a move, even one that failed part way.
                ClearUpPublic.ClearUpPublicClass clearUpPublicClass = new ClearUpPublic.ClearUpPublicClass();
                // Unlike copy, the path is passed without a trailing backslash.
                clearUpPublicClass.BindXMLFileToDataGridView(m_ClearUpMove.m_ClearUpMoveDisplayDataFileNameRightDataGridView, strRecentlyPathRight, null);
                ReadOrWriteXmlFile.ReadWriteXml.WriteOptionSetXmlFile();
                // The options file is written again before BindRecent is called on the move
                // window.
                m_ClearUpMove.BindRecent();
            }
        }
    }
}
