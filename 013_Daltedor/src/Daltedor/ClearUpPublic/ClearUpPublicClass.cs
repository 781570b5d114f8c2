/*
 * Fills and updates WinForms controls for a data-sorting screen: combo boxes of recent folders and
 * ready drives, a folder tree, and grids that list data files and their contents. The
 * recent-folder lists and the paper file path are read from static fields in
 * DataStructFile.DataStruct. Entries removed from those lists are saved by writing the option
 * settings XML. The folder tree is built one level at a time: BindDrivesRootFolder lists a drive's
 * top folders, AddFolderChildWithTreeView adds one level below a node, and
 * LocationRecentlyOpenFolder uses both to reach a stored folder.
 * BindXMLFileWithCheckBoxToDataGridView or BindXMLFileToDataGridView creates the
 * DataGridViewSource field, and one of them must run before BindDataGridViewWithShowMessage, which
 * reads from it.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Windows.Forms;
using System.IO;
using System.Data;
using System.Drawing;
using Daltedor.WinShell;
using Daltedor.DataClearUp;
using Brilavel.LR5000Utility;
using System.Resources;

namespace Daltedor.ClearUpPublic
{
    /// <summary>
    /// Apart from the resource manager and the last DataGridViewSource, the class keeps no state of
    /// its own; the recent-folder lists are shared static data, so every instance sees the same
    /// lists.
    /// </summary>
    public class ClearUpPublicClass
    {
        /// <summary>
        /// DataGridView数据源
        /// </summary>
        private DataGridViewSource objDataGridViewSource = null;

        /// <summary>
        /// 资源文件的引用声明
        /// </summary>
        ResourceManager rm = null;

        public ClearUpPublicClass()
        {
            rm = ResClass.GetResourceManager("JalvoZa.Res_ClearUp.Res_ClearUpPublicClass");
        }

        /// <summary>
        /// 绑定选择保存文件的下拉列表框
        /// </summary>
        /// <param name="cb">下拉列表框的引用</param>
        public void BindRecentlyOpenFilePath(ComboBox cb)
        {
            // Set only when the newest recent entry, the last item in the list, equals the paper
            // path. In that case item 0 is selected instead of the newest other folder.
            bool IsRecentlyOpenForlder = false;
            cb.Items.Clear();
            // Item 0 is always the paper file path, which is why the delete methods refuse index
            // 0.
            cb.Items.Insert(0, DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath);
            if (DataStructFile.DataStruct.m_ArrayListRecentOpenFolderWithProcessingData.Count != 0)
            {
                // The list is walked from its end, so the most recently added folder becomes item
                // 1. Example: with list [A, B, C] and paper path P, the items become [P, C, B, A].
                for (int i = DataStructFile.DataStruct.m_ArrayListRecentOpenFolderWithProcessingData.Count - 1; i >= 0; i--)
                {
                    // An entry equal to the paper path is skipped so it does not appear twice;
                    // String.Compare with two strings is case-sensitive and culture-aware.
                    if (String.Compare(((DataStructFile.DataStruct.RecentOpenFolderWithProcessingData)DataStructFile.DataStruct.m_ArrayListRecentOpenFolderWithProcessingData[i]).m_strRecentOpen, DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath) != 0)
                    {
                        cb.Items.Add(((DataStructFile.DataStruct.RecentOpenFolderWithProcessingData)DataStructFile.DataStruct.m_ArrayListRecentOpenFolderWithProcessingData[i]).m_strRecentOpen);
                    }
                    else
                    {
                        if (i == DataStructFile.DataStruct.m_ArrayListRecentOpenFolderWithProcessingData.Count - 1)
                        {
                            IsRecentlyOpenForlder = true;
                        }
                    }
                }
            }
            // Example: with list [A, P], where P is the paper path, i = 1 is the last index, so P
            // is selected. With list [P, A], item 1 (A) is selected. With an empty list only item
            // 0 exists, and it is selected.
            if (IsRecentlyOpenForlder == true)
                cb.SelectedItem = cb.Items[0];
            else
            {
                if (cb.Items.Count >= 2)
                    cb.SelectedItem = cb.Items[1];
                else
                    cb.SelectedItem = cb.Items[0];
            }
        }

        /// <summary>
        /// 绑定第2组波形数据的下拉列表框
        /// </summary>
        /// <param name="cb">下拉列表框的引用</param>
        public void BindRecentlyOpenFilePathRight(ComboBox cb)
        {
            // Uses the same steps as BindRecentlyOpenFilePath, but reads the second (right-hand)
            // recent list, whose entries have their own struct type.
            bool IsRecentlyOpenForlder = false;
            cb.Items.Clear();
            cb.Items.Insert(0, DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath);
            if (DataStructFile.DataStruct.m_ArrayListRecentOpenFolderWithProcessingDataRight.Count != 0)
            {
                for (int i = DataStructFile.DataStruct.m_ArrayListRecentOpenFolderWithProcessingDataRight.Count - 1; i >= 0; i--)
                {
                    if (String.Compare(((DataStructFile.DataStruct.RecentOpenFolderWithProcessingDataRight)DataStructFile.DataStruct.m_ArrayListRecentOpenFolderWithProcessingDataRight[i]).m_strRecentOpen, DataStructFile.DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath) != 0)
                    {
                        cb.Items.Add(((DataStructFile.DataStruct.RecentOpenFolderWithProcessingDataRight)DataStructFile.DataStruct.m_ArrayListRecentOpenFolderWithProcessingDataRight[i]).m_strRecentOpen);
                    }
                    else
                    {
                        if (i == DataStructFile.DataStruct.m_ArrayListRecentOpenFolderWithProcessingDataRight.Count - 1)
                        {
                            IsRecentlyOpenForlder = true;
                        }
                    }
                }
            }
            if (IsRecentlyOpenForlder == true)
                cb.SelectedItem = cb.Items[0];
            else
            {
                if (cb.Items.Count >= 2)
                    cb.SelectedItem = cb.Items[1];
                else
                    cb.SelectedItem = cb.Items[0];
            }
        }

        /// <summary>
        /// 删除保存时的下拉列表框中的某项
        /// </summary>
        /// <param name="cb">下拉列表框的引用</param>
        public void DelRecentlyOpendFolder(ComboBox cb)
        {
            // FoldPath stays null when nothing is selected or when item 0, the paper path, is
            // selected, so the paper path can never be removed.
            string FoldPath = null;
            if (cb.SelectedItem != null && cb.SelectedIndex != 0)
            {
                FoldPath = cb.SelectedItem.ToString();
            }
            // Only a folder that no longer exists on disk is removed. A folder that still exists
            // stays in both the list and the combo box.
            if (FoldPath != null && Directory.Exists(FoldPath) == false)
            {
                for(int i = 0; i < DataStructFile.DataStruct.m_ArrayListRecentOpenFolderWithProcessingData.Count; i++)
                {
                    // Matching uses ordinal Equals, not the culture-aware comparison used when
                    // binding, and only the first matching entry is removed.
                    if(FoldPath.Equals(((DataStructFile.DataStruct.RecentOpenFolderWithProcessingData)DataStructFile.DataStruct.m_ArrayListRecentOpenFolderWithProcessingData[i]).m_strRecentOpen))
                    {
                        DataStructFile.DataStruct.m_ArrayListRecentOpenFolderWithProcessingData.RemoveAt(i);
                        cb.Items.Remove(cb.SelectedItem);
                        // After a removal the selection falls back to the paper path.
                        cb.SelectedIndex = 0;
                        break;
                    }
                }
                // The settings file is written whenever the selected folder is missing, even when
                // no list entry matched it.
                ReadOrWriteXmlFile.ReadWriteXml.WriteOptionSetXmlFile();
            }
        }

        /// <summary>
        /// 删除保存时的下拉列表框中的某项(右侧的下拉列表框)
        /// </summary>
        /// <param name="cb">下拉列表框的引用</param>
        public void DelRecentlyOpendFolderRight(ComboBox cb)
        {
            string FoldPath = null;
            // Follows the same rules as DelRecentlyOpendFolder, applied to the right-hand list and
            // combo box.
            if (cb.SelectedItem != null && cb.SelectedIndex != 0)
            {
                FoldPath = cb.SelectedItem.ToString();
            }
            if (FoldPath != null && Directory.Exists(FoldPath) == false)
            {
                for (int i = 0; i < DataStructFile.DataStruct.m_ArrayListRecentOpenFolderWithProcessingDataRight.Count; i++)
                {
                    if (FoldPath.Equals(((DataStructFile.DataStruct.RecentOpenFolderWithProcessingDataRight)DataStructFile.DataStruct.m_ArrayListRecentOpenFolderWithProcessingDataRight[i]).m_strRecentOpen))
                    {
                        DataStructFile.DataStruct.m_ArrayListRecentOpenFolderWithProcessingDataRight.RemoveAt(i);
                        cb.Items.Remove(cb.SelectedItem);
                        cb.SelectedIndex = 0;
                        break;
                    }
                }
                ReadOrWriteXmlFile.ReadWriteXml.WriteOptionSetXmlFile();
            }
        }

        /// <summary>
        /// 保存最近操作时的数据
        /// </summary>
        /// <param name="FileName">写入的文件名字</param>
        /// <param name="FilePath">写入的文件完整路径</param>
        public void SaveRecentlyOpenFilePath(string FileName, string FilePath)
        {
            // A null path is ignored. The history file is only rewritten, never created, because
            // everything below runs only when the file already exists.
            if (FilePath == null)
                return;
            // The given name is taken relative to the application's startup folder.
            FileName = Application.StartupPath + "\\" + FileName;
            FileInfo FileExist = new FileInfo(FileName);
            if (FileExist.Exists)
            {
                List<string> NewPath = new List<string>();
                using (StreamReader sr = new StreamReader(FileName))
                {
                    // Peek returns -1 only at the end of the stream, so every line is read,
                    // including empty ones.
                    while (sr.Peek() >= 0)
                    {
                        NewPath.Add(sr.ReadLine());
                    }
                }
                int i = 0;
                // A history of exactly ten lines drops its oldest line. Example: 10 lines plus the
                // new path make 11, and indexes 1 to 10 are written back. With fewer than ten
                // lines, or more than ten, writing starts at index 0 and nothing is dropped.
                if (NewPath.Count == 10)
                    i = 1;
                // The new path is appended even when it is already in the file.
                NewPath.Add(FilePath);
                // StreamWriter with a path overwrites the file, so the file ends up holding only
                // the list written below.
                using (StreamWriter sw = new StreamWriter(FileName))
                {
                    for (; i < NewPath.Count; i++)
                    {
                        sw.WriteLine(NewPath[i].ToString());
                    }
                }
            }
        }

        /// <summary>
        /// 绑定驱动器列表到下拉列表框
        /// </summary>
        /// <param name="cb">下拉列表框的引用</param>
        /// <param name="DefaultFileNamePath">默认的保存文件路径</param>
        public void BindDriverToComboBox(ComboBox cb, object DefaultFileNamePath)
        {
            if (cb == null)
                return;
            try
            {
                DriveInfo[] Drives = DriveInfo.GetDrives();
                List<ComboBoxDataSource> listDataSource = new List<ComboBoxDataSource>();
                foreach (DriveInfo dInfo in Drives)
                {
                    // Drive A: is skipped by an exact, case-sensitive name match.
                    if (dInfo.Name.Equals("A:\\"))
                        continue;

                    // Drives that are not ready are left out; reading VolumeLabel on such a drive
                    // would throw.
                    if (dInfo.IsReady == true)
                    {
                        ComboBoxDataSource Cds = new ComboBoxDataSource();
                        // Example: drive "C:\" with label "System" is shown as "C:(System)", while
                        // its Value stays "C:\" so that it matches Path.GetPathRoot results.
                        Cds.Text = dInfo.Name.TrimEnd('\\') + "(" + dInfo.VolumeLabel + ")";
                        Cds.Value = dInfo.Name;
                        listDataSource.Add(Cds);
                    }
                }
                // When no drive is ready, the combo box keeps whatever it was bound to before.
                if (listDataSource.Count > 0)
                {
                    // The display and value members are set before DataSource, so the items show
                    // Text and SelectedValue maps to Value from the moment of binding.
                    cb.DisplayMember = "Text";
                    cb.ValueMember = "Value";
                    cb.DataSource = listDataSource;
                    // A default folder is applied only if it exists; otherwise the selection made
                    // by the data binding stays.
                    if (DefaultFileNamePath != null && Directory.Exists(DefaultFileNamePath.ToString()) == true)
                    {
                        // Turns the default path into a drive root that matches a Value. "D:"
                        // becomes "D:\", and "D:\Data\Run1" becomes its root "D:\" ("/" for
                        // a path under Linux's root).
                        if (DefaultFileNamePath.ToString().Length == 2)
                        {
                            cb.SelectedValue = DefaultFileNamePath.ToString().Substring(0, 2) + "\\";
                        }
                        else
                        {
                            cb.SelectedValue = Path.GetPathRoot(DefaultFileNamePath.ToString());
                        }
                    }
                }
            }
            catch
            {
                // Any failure in the drive scan or the binding reaches the caller as a plain
                // Exception without the original message or type.
                throw new Exception();
            }
        }

        /// <summary>
        /// 判断文件夹路径是否是内有*.hrp2数据文件的文件夹
        /// </summary>
        /// <param name="FolderPath">文件夹路径字符串</param>
        /// <returns>false：不是内有数据文件的文件夹，true：是内有数据文件的文件夹</returns>
        public bool CheckDataFolder(string FolderPath)
        {
            // Only files directly inside the folder are checked, and the extension must equal
            // ".hrp2" exactly, case included. A missing or unreadable folder lands in the catch
            // and gives false.
            bool IsHavehrp2File = false;
            try
            {
                DirectoryInfo dir = new DirectoryInfo(FolderPath);
                FileInfo[] file = dir.GetFiles();
                foreach (FileInfo fInfo in file)
                {
                    if (fInfo.Extension.Equals(".hrp2"))
                    {
                        IsHavehrp2File = true;
                        break;
                    }
                }
            }
            catch
            {
                return IsHavehrp2File;
            }
            return IsHavehrp2File;
        }

        /// <summary>
        /// 获取驱动下的文件夹并将其添加到树型视图
        /// </summary>
        /// <param name="tv">树型视图的引用</param>
        /// <param name="DriveName">驱动器名称</param>
        public void BindDrivesRootFolder(TreeView tv, string DriveName)
        {
            // A new one-image list is built on every call from the icon returned by
            // API.GetSmallIcon. Root nodes use image 0.
            ImageList il = new ImageList();
            Icon io = API.GetSmallIcon();
            il.Images.Add(io.ToBitmap());
            tv.ImageList = il;

            try
            {
                // Nodes are cleared before the drive check, so a drive that is not ready leaves
                // the tree empty.
                tv.Nodes.Clear();
                DriveInfo dInfo = new DriveInfo(DriveName);
                if (dInfo.IsReady == true)
                {
                    DirectoryInfo xdInfo = new DirectoryInfo(DriveName);
                    DirectoryInfo[] xdInfoSub = xdInfo.GetDirectories();
                    // Only the drive's direct subfolders are added; deeper levels come later
                    // through AddFolderChildWithTreeView. Each node's Name holds its full path,
                    // which is the key LocationRecentlyOpenFolder looks up.
                    foreach (DirectoryInfo xd in xdInfoSub)
                    {
                        //判断文件夹是不是系统隐藏文件夹
                        if (xd.Attributes.ToString().Contains("Hidden"))
                            continue;
                        //判断是否存在与文件夹同名的.hrp2数据文件
                        if (File.Exists(xd.FullName + ".hrp2") == true)
                            continue;
                        //创建一个新的树型结点
                        TreeNode txd = new TreeNode();
                        txd.Text = xd.Name;
                        txd.Name = xd.FullName;
                        txd.ImageIndex = 0;
                        tv.Nodes.Add(txd);
                    }
                }
            }
            catch (Exception oe)
            {
                // An invalid drive name or an access error is shown in a message box, and nodes
                // added before the error stay in the tree.
                MessageBox.Show(oe.Message.ToString());
            }
        }

        /// <summary>
        /// 定位最近打开的文件夹
        /// </summary>
        /// <param name="tv">树型视图的引用</param>
        /// <param name="objFolderPath">传递过来的文件夹路径，可能为空</param>
        public void LocationRecentlyOpenFolder(TreeView tv, object objFolderPath)
        {
            string sFolderPath = null;
            // Without root nodes from BindDrivesRootFolder there is no level to start the search
            // from.
            if (tv.Nodes.Count == 0)
                return;

            if (objFolderPath == null)
                return;
            sFolderPath = objFolderPath.ToString();
            if (Directory.Exists(sFolderPath) == true)
            {
                // "D:\A\B" splits into "D:", "A" and "B" ("/A/B" into "", "A" and "B"). The
                // top-level node key is then "D:\A", and each later level adds one more part, for
                // example "D:\A\B".
                string []sFolderPathSplit = sFolderPath.Split(Path.DirectorySeparatorChar);
                StringBuilder sFolderPathSplitSub = new StringBuilder();
                // Everything is collapsed first, so only the levels expanded during the search
                // below end up open.
                tv.CollapseAll();
                // A path with no separator, such as "D:", has no folder level to find, so the
                // drive's root folders are rebound instead.
                if (sFolderPathSplit.Length < 2)
                {
                    BindDrivesRootFolder(tv, sFolderPath);
                    return;
                }
                sFolderPathSplitSub.Append(sFolderPathSplit[0]);
                sFolderPathSplitSub.Append(Path.DirectorySeparatorChar);
                sFolderPathSplitSub.Append(sFolderPathSplit[1]);
                // The string indexer finds a node by its Name, the full path, without regard to
                // case. A top folder that is not in the tree, because it is hidden or has a
                // same-named .hrp2 file beside it, gives null.
                TreeNode ParentTreeNodes = tv.Nodes[sFolderPathSplitSub.ToString()];
                // Each step fills the current node's children when it has none, then moves to the
                // child whose key is the path with one more part. Example: "D:\A\B\C" finds
                // "D:\A", fills it, finds "D:\A\B", fills it, then finds "D:\A\B\C". After a
                // lookup returns null, the remaining parts are skipped.
                for (int i = 2; i < sFolderPathSplit.Length; i++)
                {
                    if (ParentTreeNodes != null)
                    {
                        AddFolderChildWithTreeView(ParentTreeNodes);
                        sFolderPathSplitSub.Append(Path.DirectorySeparatorChar);
                        sFolderPathSplitSub.Append(sFolderPathSplit[i]);
                        ParentTreeNodes = ParentTreeNodes.Nodes[sFolderPathSplitSub.ToString()];
                    }
                }
                // A node is selected only when every level was found; if any level is missing,
                // nothing is selected.
                if (ParentTreeNodes != null)
                {
                    tv.SelectedNode = ParentTreeNodes;
                    // The colours are set on the node itself, so they remain after the tree loses
                    // focus or the selection moves.
                    ParentTreeNodes.BackColor = Color.FromArgb(10, 36, 106);
                    ParentTreeNodes.ForeColor = Color.White;
                }
            }
            else
            {
                // A folder that no longer exists produces a warning built from two resource
                // strings placed around the path, with a resource title.
                MessageBox.Show(this.rm.GetString("Res_str1") + sFolderPath + this.rm.GetString("Res_str2"),this.rm.GetString("Res_strTitle"), MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }
        }

        /// <summary>
        /// 将文件夹下的所有子文件夹添加到树型视图中
        /// </summary>
        /// <param name="tns">视图结点</param>
        public void AddFolderChildWithTreeView(TreeNode tns)
        {
            // A node that already has children counts as filled and is left alone. Repeated calls
            // therefore add no duplicates, and folders created on disk afterwards do not appear
            // under it.
            if (tns == null || tns.Nodes.Count > 0)
                return;
            try
            {
                // tns.Name must hold a full folder path, as set by the tree binding methods.
                DirectoryInfo dif = new DirectoryInfo(tns.Name);
                DirectoryInfo[] dif_sub = dif.GetDirectories();
                for(int i = 0; i < dif_sub.Length; i++)
                {
                    //判断文件夹是不是系统隐藏文件夹
                    if (dif_sub[i].Attributes.ToString().Contains("Hidden"))
                        continue;
                    //判断是否存在与文件夹同名的.hrp2数据文件
                    if (File.Exists(dif_sub[i].FullName + ".hrp2") == true)
                        continue;
                    // Child nodes get no ImageIndex of their own, so they follow the tree's
                    // default image setting.
                    TreeNode xtns = new TreeNode();
                    xtns.Text = dif_sub[i].Name;
                    xtns.Name = dif_sub[i].FullName;
                    tns.Nodes.Add(xtns);
                }
                // The node is expanded only when listing finished; an exception leaves it
                // collapsed, keeping the children added so far.
                tns.Expand();
            }
            catch
            {
                
            }
        }

        /// <summary>
        /// <para>不将含有以*.hrp2的扩展名的数据文件添加到树型视图中</para>
        /// <para>即，如果数据文件夹(文件名*.hrp2)和含有数据文件的文件夹位于同一个目录中，文件夹不添加到树型视图中</para>
        /// </summary>
        /// <param name="tns">树型视图的引用</param>
        public void AddFolderNotHrpWithTreeView(TreeNode tns)
        {
            // Unlike AddFolderChildWithTreeView, this has no null check and no catch, so a missing
            // or unreadable folder throws to the caller.
            if (tns.Nodes.Count > 0)
                return;
            DirectoryInfo dif = new DirectoryInfo(tns.Name);
            DirectoryInfo[] difSub = dif.GetDirectories();
            // Folders are filtered against the .hrp2 files in the same folder. Replace strips
            // every ".hrp2" from a file name, so "Run1.hrp2" hides folder "Run1". The name
            // comparison is case-sensitive.
            FileInfo[] difFileSub = dif.GetFiles("*.hrp2");
            for (int i = 0; i < difSub.Length; i++)
            {
                if (difSub[i].Attributes.ToString().Contains("Hidden"))
                    continue;
                bool IsAdd = true;
                foreach (FileInfo difFileSub1 in difFileSub)
                {
                    if (difSub[i].Name.Equals(difFileSub1.Name.Replace(".hrp2", "")))
                    {
                        IsAdd = false;
                        break;
                    }

                }
                if (IsAdd)
                {
                    TreeNode xtns = new TreeNode();
                    xtns.Text = difSub[i].Name;
                    xtns.Name = difSub[i].FullName;
                    tns.Nodes.Add(xtns);
                }
            }
            tns.Expand();
        }

        /// <summary>
        /// 绑定DataGridView的文件数据，第1列是含有checkbox的列
        /// </summary>
        /// <param name="dv">DataGridView数据控件的引用</param>
        /// <param name="objFilePath">文件夹的对象，可能为null</param>
        /// <param name="DriveName">驱动器名称</param>
        public void BindXMLFileWithCheckBoxToDataGridView(DataGridView dv, object objFilePath, string DriveName)
        {
            string sFilePath = null;
            if (dv == null)
                return;
            // A null path means the drive root is listed. A path that does not exist returns at
            // once and leaves the grid as it was.
            if (objFilePath == null)
            {
                sFilePath = DriveName;
            }
            else
            {
                if(!Directory.Exists(objFilePath.ToString()))
                    return;
                sFilePath = objFilePath.ToString();
            }
            // This also stops when no path was given and DriveName is null.
            if (sFilePath == null) return;
            //获取已经绑定过的DataGridView数据源
            DataTable dt = dv.DataSource as DataTable;
            //获取DataGridView数据源
            objDataGridViewSource = new DataGridViewSource();
            // The previous table is read before the grid is rebound, and it is passed to the
            // source together with the folder. Its checked rows are compared with the new rows
            // below.
            dv.DataSource = objDataGridViewSource.DataGridViewSourceWithCheckBoxFileName(sFilePath, dt);
            if(dt != null)
            {
                // Rows checked in the old table are selected with a filter on the string 'true'.
                // Select compares strings without regard to case unless the table's CaseSensitive
                // is set.
                DataRow[] dr = dt.Select("ClearUpCheckBox='true'");
                for (int i = 0; i < dr.Length; i++)
                {
                    for (int j = 0; j < dv.Rows.Count; j++)
                    {
                        // A new row is hidden when its path matches a checked old row and that
                        // file is not directly in the folder now shown. Example: with
                        // "D:\A\x.hrp2" checked and "D:\B" shown, the row for "D:\A\x.hrp2" is
                        // hidden; when "D:\A" is shown, it stays visible.
                        if (dr[i]["FilePathName"].ToString().Equals(dv.Rows[j].Cells["FilePathName"].Value.ToString()) && !Path.GetDirectoryName(dr[i]["FilePathName"].ToString()).Equals(sFilePath))
                        {
                            // Binding is suspended around the change because WinForms will not
                            // hide the row at the current position while binding is active. Mono's
                            // refuses it even then, and that row stays shown.
                            dv.BindingContext[dv.DataSource].SuspendBinding();
                            try
                            {
                                dv.Rows[j].Visible = false;
                            }
                            catch (InvalidOperationException)
                            {
                            }
                            dv.BindingContext[dv.DataSource].ResumeBinding();
                        }
                    }
                }
            }
            //选择第一行
            for (int i = 0; i < dv.Rows.Count; i++)
            {
                // Hidden rows are skipped so the first visible row is selected; if every row is
                // hidden, no row is selected.
                if (dv.Rows[i].Visible == true)
                {
                    dv.Rows[i].Selected = true;
                    break;
                }
            }
            // Being read-only, the check cell cannot be toggled by editing it. FilePathName stays
            // in the table for the lookups above but is not shown.
            dv.Columns["ClearUpCheckBox"].ReadOnly = true;
            dv.Columns["FilePathName"].Visible = false;
            dv.AllowUserToDeleteRows = false;
            dv.AllowUserToResizeRows = false;
            dv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill;
            // The indexes follow the source's column order: column 0 is the check box column,
            // frozen at 19 pixels, and column 1 is a read-only text column.
            dv.Columns[1].ReadOnly = true;
            dv.Columns[0].Frozen = true;
            dv.Columns[0].Width = 19;
            dv.ColumnHeadersVisible = false;
            dv.AllowUserToAddRows = false;
            dv.RowHeadersVisible = false;
            dv.MultiSelect = false;
            dv.AllowUserToResizeColumns = false;
            dv.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
        }

        /// <summary>
        /// 删除已经绑定到DataGridView上，但现在实际上文件又不存在的条项
        /// </summary>
        /// <param name="dv">DataGridView引用</param>
        public void DeleFileWithNotHave(DataGridView dv)
        {
            if (dv == null)
                return;
            // Only a DataTable source is handled; a source of any other type makes the method
            // return.
            DataTable dt = dv.DataSource as DataTable;
            if (dt == null || dt.Rows.Count == 0)
                return;
            // The loop runs backwards so that RemoveAt does not shift rows that are still to be
            // checked. Example: with rows 0 to 2 where the files for 1 and 2 are gone, row 2 is
            // removed, then row 1, and row 0 stays.
            for (int i = dt.Rows.Count - 1; i >= 0; i--)
            {
                if (!File.Exists(dt.Rows[i]["FilePathName"].ToString()))
                    dt.Rows.RemoveAt(i);
            }
            dv.DataSource = dt;
        }

        /// <summary>
        /// 绑定XML文件数据到DataGridView中
        /// </summary>
        /// <param name="dv">DataGridView数据控件的引用</param>
        /// <param name="objFilePath">文件夹的对象，可能为null</param>
        /// <param name="DriveName">驱动器名称</param>
        public void BindXMLFileToDataGridView(DataGridView dv, object objFilePath, string DriveName)
        {
            string sFilePath = null;
            if (dv == null)
                return;
            if (objFilePath == null)
            {
                sFilePath = DriveName;
            }
            else
            {
               // Unlike the check-box version, this does not check that the folder exists.
               sFilePath = objFilePath.ToString();
            }
            //获取DataGridView数据源
            objDataGridViewSource = new DataGridViewSource();
            dv.DataSource = objDataGridViewSource.DataGridViewSourceWithFileName(sFilePath.ToString());

            // Layout is applied only when the source returned something. ClearSelection then
            // leaves no row selected, unlike the check-box grid, where the first visible row is
            // selected.
            if (dv.DataSource != null)
            {
                dv.Columns["FilePathName"].Visible = false;
                dv.AllowUserToDeleteRows = false;
                dv.AllowUserToResizeRows = false;
                dv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill;
                // In this grid column 0 is the read-only text column, since there is no check box
                // column.
                dv.Columns[0].ReadOnly = true;
                dv.ColumnHeadersVisible = false;
                dv.AllowUserToAddRows = false;
                dv.RowHeadersVisible = false;
                dv.MultiSelect = false;
                dv.AllowUserToResizeColumns = false;
                dv.ClearSelection();
            }
        }

        /// <summary>
        /// 判断文件名有没有重复的
        /// </summary>
        /// <param name="dt">含有复选框列的数据</param>
        /// <param name="OutPutName">保存文件的完整路径</param>
        /// <returns>false重复,true不重复</returns>
        public bool JudgeFileNameIsSame(DataTable dt, string OutPutName)
        {
            // Returns false when any checked file lies in the same folder as the output file. A
            // null table, no checked rows, or an empty output name all count as no clash. Example:
            // checked "D:\A\x.hrp2" and output "D:\A\y.hrp2" share "D:\A", so the result is false.
            if (dt == null)
                return true;
            // This filter uses 'True'; with the table's default case-insensitive comparison it
            // matches the same rows as the 'true' filter used when binding.
            DataRow[] dr = dt.Select("ClearUpCheckBox='True'");
            if (dr.Length == 0)
                return true;
            if (OutPutName == null || OutPutName == "")
                return true;
            foreach (DataRow tdr in dr)
            {
                // String == compares ordinally and with case, so "d:\a" and "D:\A" count as
                // different folders here.
                if (Path.GetDirectoryName(tdr["FilePathName"].ToString()) == Path.GetDirectoryName(OutPutName))
                {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// 判断文件名是否符合文件夹或者文件的命名规则
        /// </summary>
        /// <param name="FilePath">保存文件的完整路径</param>
        /// <returns>false部符合,true符合</returns>
        public bool JudgeFileNameLegal(string FilePath)
        {
            // Only a path whose extension is exactly ".hrp2" can pass; any other extension,
            // including ".HRP2", gives false. Every directory character is then checked against
            // the invalid path characters, and every character of the base name against the
            // invalid file name characters.
            if (Path.GetExtension(FilePath) == ".hrp2")
            {
                // Any exception while splitting or checking the path is caught and gives false.
                try
                {
                    char[] DirectoryInvalidNameArray = Path.GetInvalidPathChars();
                    char[] DirectoryChars = Path.GetDirectoryName(FilePath).ToLower().ToCharArray();
                    Int32 i;
                    Int32 j;
                    for (i = 0; i < DirectoryChars.Length; i++)
                    {
                        for (j = 0; j < DirectoryInvalidNameArray.Length; j++)
                        {
                            if (DirectoryChars[i] == DirectoryInvalidNameArray[j])
                            {
                                return false;
                            }
                        }
                    }
                    char[] FileNameInvalidNameArray = Path.GetInvalidFileNameChars();
                    char[] FileNameChars = Path.GetFileNameWithoutExtension(FilePath).ToLower().ToCharArray();
                    for (i = 0; i < FileNameChars.Length; i++)
                    {
                        for (j = 0; j < FileNameInvalidNameArray.Length; j++)
                        {
                            if (FileNameChars[i] == FileNameInvalidNameArray[j])
                            {
                                return false;
                            }
                        }
                    }
                }
                catch
                {
                    return false;
                }
                return true;
            }
            return false;
        }

        /// <summary>
        /// 绑定DataGridView控件上的数据
        /// </summary>
        /// <param name="dv">DataGridView控件的引用</param>
        /// <param name="FilePath">文件的绝对路径</param>
        public void BindDataGridViewWithShowMessage(DataGridView dv, string FilePath)
        {
            // Needs objDataGridViewSource from an earlier file-list binding call. The grid is
            // rebuilt only when the file gives at least one row; otherwise the previous contents
            // stay.
            if (dv == null || FilePath == null || FilePath == "")
                return;
            DataTable cDataTable = objDataGridViewSource.DataGridViewSourceWithCut(FilePath);
            if (cDataTable != null && cDataTable.Rows.Count > 0)
            {
                // Columns are cleared first so that the generated columns follow the new table's
                // order, which the index-based settings below rely on.
                dv.Columns.Clear();
                dv.DataSource = cDataTable;
                // Columns 0 and 1 are narrow, frozen and have blank headers, so they stay in view
                // during horizontal scrolling.
                dv.Columns[0].Frozen = true;
                dv.Columns[0].HeaderText = "";
                dv.Columns[0].Width = 19;
                dv.Columns[1].Frozen = true;
                dv.Columns[1].HeaderText = "";
                dv.Columns[1].Width = 19;
                // These names come from resources, so they must match the column names in the
                // table returned for the current culture; indexing a missing name throws.
                dv.Columns[rm.GetString("Res_strDgvColumnsModel")].Width = 110;
                dv.Columns[rm.GetString("Res_strDgvColumnsTime")].Width = 80;
                dv.Columns[rm.GetString("Res_strDgvColumnsBegin")].Width = 115;
                dv.Columns[rm.GetString("Res_strDgvColumnsEnd")].Width = 115;
                dv.Columns["TypeNumber"].Visible = false;
                dv.Columns["FilePathName"].Visible = false;
                dv.Columns[0].ReadOnly = true;
                dv.MultiSelect = false;
                dv.AllowUserToResizeColumns = true;
                dv.ReadOnly = true;
                dv.AllowUserToDeleteRows = false;
                dv.AllowUserToResizeRows = false;
                dv.ColumnHeadersVisible = true;
                dv.AllowUserToAddRows = false;
                dv.RowHeadersVisible = false;
                // Sorting is switched off from column 2 onward; columns 0 and 1 keep their default
                // sort mode.
                for (int i = 2; i < dv.ColumnCount; i++)
                {
                    dv.Columns[i].SortMode = DataGridViewColumnSortMode.NotSortable;
                }
            }
        }

        /// <summary>
        /// 选择显示起始日期
        /// </summary>
        /// <param name="d1">DateTimePicker控件引用，显示起始日期控件</param>
        /// <param name="d2">DateTimePicker控件引用，显示结束日期控件</param>
        /// <param name="lb">Label控件引用，显示的文本标签控件</param>
        /// <param name="dt">DataTable数据源引用</param>
        public void SelectDateTimeData(DateTimePicker d1, DateTimePicker d2, Label lb, DataTable dt)
        {
            // The earliest begin and the latest end are taken over all rows, not from the first
            // row alone. Example: rows 10:00–11:00 and 09:30–10:30 give 09:30 to 11:00. A null or
            // empty table leaves the pickers and the label unchanged.
            if (dt != null && dt.Rows.Count > 0)
            {
                DateTime dtime1 = Convert.ToDateTime(dt.Rows[0][rm.GetString("Res_strDgvColumnsBegin")]);
                DateTime dtime2 = Convert.ToDateTime(dt.Rows[0][rm.GetString("Res_strDgvColumnsEnd")]);
                for (int i = 1; i < dt.Rows.Count; i++)
                {
                    if (Convert.ToDateTime(dt.Rows[i][rm.GetString("Res_strDgvColumnsBegin")]) < dtime1)
                    {
                        dtime1 = Convert.ToDateTime(dt.Rows[i][rm.GetString("Res_strDgvColumnsBegin")]);
                    }
                    if (Convert.ToDateTime(dt.Rows[i][rm.GetString("Res_strDgvColumnsEnd")]) > dtime2)
                    {
                        dtime2 = Convert.ToDateTime(dt.Rows[i][rm.GetString("Res_strDgvColumnsEnd")]);
                    }
                }
                // Setting Value throws ArgumentOutOfRangeException when the time is outside the
                // picker's MinDate and MaxDate.
                d1.Value = dtime1;
                d2.Value = dtime2;
                // The label is built from the picker values in a 24-hour format, between a
                // resource prefix and a wide tilde separator.
                lb.Text = rm.GetString("Res_str4") + d1.Value.ToString("yyyy-MM-dd HH:mm:ss") + " ～ " + d2.Value.ToString("yyyy-MM-dd HH:mm:ss");
            }
        }

        /// <summary>
        /// 获取文件内最小的Begin时间和最大的End时间
        /// </summary>
        /// <param name="FDateTime">代表最小的Begin时间</param>
        /// <param name="LDateTime">代表最大的End时间</param>
        /// <param name="dt">数据保存的DataTable的引用</param>
        public void GetFirstAndLastTime(ref DateTime FDateTime, ref DateTime LDateTime, DataTable dt)
        {
            // Scans rows the same way as SelectDateTimeData but returns the range through ref
            // parameters. With a null or empty table both arguments keep the caller's values.
            // Convert.ToDateTime throws on a DBNull cell or on text it cannot parse.
            if (dt != null && dt.Rows.Count > 0)
            {
                FDateTime = Convert.ToDateTime(dt.Rows[0][rm.GetString("Res_strDgvColumnsBegin")]);
                LDateTime = Convert.ToDateTime(dt.Rows[0][rm.GetString("Res_strDgvColumnsEnd")]);
                for (int i = 1; i < dt.Rows.Count; i++)
                {
                    if (Convert.ToDateTime(dt.Rows[i][rm.GetString("Res_strDgvColumnsBegin")]) < FDateTime)
                    {
                        FDateTime = Convert.ToDateTime(dt.Rows[i][rm.GetString("Res_strDgvColumnsBegin")]);
                    }
                    if (Convert.ToDateTime(dt.Rows[i][rm.GetString("Res_strDgvColumnsEnd")]) > LDateTime)
                    {
                        LDateTime = Convert.ToDateTime(dt.Rows[i][rm.GetString("Res_strDgvColumnsEnd")]);
                    }
                }
            }
        }
    }

}
