/*
 * Runs the cut operation and the SD card settings lists of the main window.
 * OperationClearUpCutWindows checks the output path, the listed rows and the chosen begin–end
 * window, asking the user to confirm at several points. For each checked entry it then builds new
 * data buffers that keep only the samples inside the window and writes them through CreateData.
 * After that, SaveRecentlyOpenFolder records the source folder in the shared DataStruct list.
 * NextButtonClick first calls BindSDCards, which fills the device grid from LRSettingsList, and
 * BindSDCardPC, which fills the XML grid from SET.xml, and then calls HideCheckBoxCotrol on row
 * indexes that depend on each grid's row count and AllowUserToAddRows.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Resources;
using System.Windows.Forms;
using Daltedor.ClearUpPublic;
using Daltedor.OperationRecorder;
using ReadOrWriteXmlFile;
using DataStructFile;
using Brilavel.LR5000.Comm;
using System.Data;
using NotifyIconStructFile;
using LR5092;

namespace Daltedor
{
    public partial class MainWindow : Form
    {
        /// <summary>
        ///切除ボタン処理
        /// </summary>
        public void OperationClearUpCutWindows()
        {
            string str;
            // Resource strings hold the two-character sequences backslash-r backslash-n, and
            // Replace turns them into real line breaks; every message below is prepared the same
            // way.
            string title = rm.GetString("Res_InvalidChildWindow").Replace("\\r\\n", "\r\n");
            ClearUpProgressBar progressForm = null;
            string strPath = null;
            if (m_ClearUpCut.m_ClearUpCutDisplayFolderNameTreeView.SelectedNode == null)
            {
                // With no folder selected, the drive chosen is used as the drive path, for
                // example "C:". SaveRecentlyOpenFolder adds the trailing backslash.
                strPath = m_ClearUpCut.m_ClearUpCutDriveNameComboBox.SelectedValue.ToString().TrimEnd('\\');
            }
            else
            {
                // The node's Name is used as the folder path. It is only used at the end, when it
                // is saved to the recent-folder list.
                strPath = m_ClearUpCut.m_ClearUpCutDisplayFolderNameTreeView.SelectedNode.Name.ToString();
            }
            ClearUpPublicClass clss = new ClearUpPublicClass();
            OperationSmallRecorder ost = new OperationSmallRecorder();
            bool bIsAnyChecked = false;

            //出力フォルダ取得
            string outputfile = OperationRecorder.PublicMethods.GetFullPath(m_ClearUpCut.m_ClearUpCutFolderPathTextBox);
            // GetFullPath returns either a path or one of the marker strings "", "DirError",
            // "NameNull" and "NameError". Each marker is checked here, and the method stops with a
            // warning before anything is touched.
            if (outputfile == "")
            {
                str = rm.GetString("Res_OCUCutWindows01").Replace("\\r\\n", "\r\n");
                MessageBox.Show(str, title, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            if (outputfile == "DirError")
            {
                MessageBox.Show("Path is Error", title, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            if (outputfile == "NameNull")
            {
                str = rm.GetString("Res_OCUCutWindows02").Replace("\\r\\n", "\r\n");
                MessageBox.Show(str, title, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            if (outputfile == "NameError")
            {
                str = rm.GetString("Res_OCUCutWindows03").Replace("\\r\\n", "\r\n");
                MessageBox.Show(str, title, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;//名無しエラー
            }

            if (outputfile == "")
            {
                str = rm.GetString("Res_OCUCutWindows01").Replace("\\r\\n", "\r\n");
                MessageBox.Show(str, title, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            // The path must pass both CheckFolderName and CheckFileName. A failure of either shows
            // the same message as "NameError".
            if (!PublicMethods.CheckFolderName(outputfile))
            {
                str = rm.GetString("Res_OCUCutWindows03").Replace("\\r\\n", "\r\n");
                MessageBox.Show(str, title, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            if (!PublicMethods.CheckFileName(outputfile))
            {
                str = rm.GetString("Res_OCUCutWindows03").Replace("\\r\\n", "\r\n");
                MessageBox.Show(str, title, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            //元の作業フォルダ
            if (File.Exists(outputfile))
            {
                // Answering Yes here only allows the overwrite. The existing file is deleted much
                // later, after every other check and confirmation has passed.
                str = rm.GetString("Res_OCUCutWindows04").Replace("\\r\\n", "\r\n");
                if (MessageBox.Show(str, title,
                    MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.No)
                    return;
            }

            DateTime Begin = m_ClearUpCut.m_ClearUpCutSelectBeginDateTimePicker.Value;
            DateTime End = m_ClearUpCut.m_ClearUpCutSelectEndDateTimePicker.Value;
            // If the grid is bound to something other than a DataTable, the as-cast gives null,
            // and the list is reported as empty just like a table with no rows.
            DataTable dt = m_ClearUpCut.m_ClearUpCutDisplayCutDataGridView.DataSource as DataTable;

            if (dt == null || dt.Rows.Count == 0)
            {
                str = rm.GetString("Res_OCUCutWindows05").Replace("\\r\\n", "\r\n");
                MessageBox.Show(str, title, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            // Placeholders only; GetFirstAndLastTime overwrites both through ref with the first
            // and last times of the listed rows.
            DateTime dt1 = new DateTime(2000, 1, 1, 0, 0, 0);
            DateTime dt2 = new DateTime(2000, 1, 1, 0, 0, 0);
            int i_m = 0;
            // The first row's FilePathName is used as the input for the whole list. Stripping the
            // extension gives the data folder that the SET\Module paths are built on.
            string inputfile = dt.Rows[0]["FilePathName"].ToString();
            string inpath = inputfile.Replace(PublicMethods.GetHrpExtension(), "");

            clss.GetFirstAndLastTime(ref dt1, ref dt2, dt);//一覧シート最初の時間、一覧シート最後の時間

            //入力と出力は同一　エラー
            if (string.Compare(outputfile, inputfile) == 0)
            {
                // This exact, case-sensitive comparison of full paths is separate from the
                // name-only, case-insensitive check further down.
                str = rm.GetString("Res_OCUCutWindows06").Replace("\\r\\n", "\r\n");
                MessageBox.Show(str, title, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            // The window must run forward and overlap the list's time span. For example, if the
            // list spans 10:00–12:00 and Begin is 13:00, then dt2 < Begin and the cut is refused.
            if (Begin > End || dt1 > End || dt2 < Begin)
            {
                str = rm.GetString("Res_OCUCutWindows07").Replace("\\r\\n", "\r\n");
                MessageBox.Show(str, title, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            int j_k;
            // The cell is compared as text because a boolean DataTable value formats as "True" or
            // "False". The scan stops at the first checked row.
            for (j_k = 0; j_k < dt.Rows.Count; j_k++)
            {
                if (dt.Rows[j_k]["ClearUpCheckBox"].ToString() == "True")
                {
                    bIsAnyChecked = true;
                    break;
                }
            }
            if (!bIsAnyChecked)
            {
                str = rm.GetString("Res_OCUCutWindows08").Replace("\\r\\n", "\r\n");
                MessageBox.Show(str, title, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            str = rm.GetString("Res_OCUCutWindows09").Replace("\\r\\n", "\r\n");
            // This is the last general confirmation. Nothing has been deleted or written before
            // it.
            if (MessageBox.Show(str, title, MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) == DialogResult.No)
            {
                return;
            }

            #region
            // Only the file names without folder and extension are compared, ignoring case. For
            // example, "a\run1.hrp2" and "b\RUN1.hrp2" both give "run1" and trigger this warning.
            if (Path.GetFileNameWithoutExtension(inputfile).ToLower().Equals(Path.GetFileNameWithoutExtension(outputfile).ToLower()))
            {
                str = rm.GetString("Res_OCUCutWindows10").Replace("\\r\\n", "\r\n");
                if (MessageBox.Show(str, title, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.No)
                    return;
            }
            #endregion
            // A null result ends the method without a message. Each entry is expected to line up
            // with the DataTable row of the same index.
            List<string> ListFile = ost.GetoneFileArr(inputfile);
            if (ListFile == null)
            {
                return;
            }
            // The loop runs backwards so that RemoveAt(k) does not shift the entries still to be
            // checked. Only rows whose cell reads exactly "False" are removed.
            for (int k = dt.Rows.Count - 1; k >= 0; k--)
            {
                if (dt.Rows[k]["ClearUpCheckBox"].ToString() == "False")
                {
                    ListFile.RemoveAt(k);
                }
            }

            //元のデータあると削除する
            if (File.Exists(outputfile))
            {
                try
                {
                    // A failed delete is only reported, and the cut continues to write to the same
                    // path.
                    File.Delete(outputfile);
                }
                catch (Exception ex)
                {
                    MessageBox.Show(ex.ToString());
                }
            }
            // The folder next to the output file, with the same name without ".hrp2", is removed
            // with all its contents.
            if (Directory.Exists(outputfile.Replace(".hrp2", "")))
            {
                try
                {
                    Directory.Delete(outputfile.Replace(".hrp2", ""), true);
                }
                catch (Exception ex)
                {
                    MessageBox.Show(ex.ToString());
                }
            }

            str = rm.GetString("Res_OCUCutWindows11").Replace("\\r\\n", "\r\n");
            // The progress form counts up to 100, and each processed entry advances it by step.
            progressForm = new ClearUpProgressBar(100, str, true);
            try
            {
            // Integer division: with 3 entries the step is 33, so the bar ends at 99; with more
            // than 100 entries the step is 0.
            int step = 100 / ListFile.Count;
            // Disabling the window keeps user input away from the form while Application.DoEvents
            // below pumps messages.
            this.Enabled = false;
            for (int i = 0; i < ListFile.Count; i++)
            {
                UInt32 BeginTime;
                UInt32 EndTime;
                // Both times are recomputed for each entry because ChangeTime may adjust them
                // through ref for the entry before.
                BeginTime = PublicMethods.ToTime(Begin);
                EndTime = PublicMethods.ToTime(End);
                // Entries are comma-separated. Only entries with exactly 7 fields are processed;
                // others are skipped without a progress step. Field 0 and field 1 name the module
                // ini file, field 3 gives the channel count and field 6 a date read with the
                // invariant culture.
                string[] sList = ListFile[i].Split(",".ToCharArray());
                if (sList.Length == 7)//モジュール情報＋番組情報＝7配列が存在する場合只
                {
                    // For example, with inpath "D:\data\run1", field 0 "M" and field 1 "5", the
                    // path is "D:\data\run1\SET\Module\M_005.ini", because the number is padded to
                    // three digits.
                    string fileptah = inpath + @"\SET\Module\" + sList[0] + "_" + sList[1].PadLeft(3, '0') + ".ini";

                    // A missing ini file skips the entry, including its progress step.
                    if (!File.Exists(fileptah)) continue;

                    #region
                    byte[] by;
                    by = ost.GetBuf(fileptah);//番組ＩＮＩデータ
                    // The 32-bit values at byte offsets 68 and 72 of the ini buffer are compared
                    // with the window. The entry is skipped when the first is after EndTime or the
                    // second is before BeginTime, meaning the two ranges do not overlap.
                    if (BitConverter.ToUInt32(by, 68) > EndTime || BitConverter.ToUInt32(by, 72) < BeginTime)
                        continue;
                    #endregion

                    // GetPCBIN returns the module's binary buffers for the window and sets i_m
                    // through ref. i_m is later used as the step between record times.
                    List<byte[]> mList = ost.GetPCBIN(by, inpath, sList[0], sList[1], BeginTime, EndTime, ref i_m);//モジュール　BINファイルへのバイトバッファ

                    if (mList.Count > 0)
                    {
                        // The window bounds are adjusted through ref using i_m, but only when
                        // buffers were found.
                        PublicMethods.ChangeTime(ref BeginTime, ref EndTime, i_m);
                    }
                    List<byte[]> NewList = new List<byte[]>();

                    #region
                    for (int j = 0; j < mList.Count; j++)
                    {
                        // The copy is rewritten below, while mList[j] stays unchanged as the
                        // source that in-window records are copied from.
                        byte[] NBy = new byte[mList[j].Length];
                        mList[j].CopyTo(NBy, 0);

                        UInt32 Old_First, Old_Last;
                        // The values at offsets 4 and 8 bound the time loop below, stepping by
                        // i_m.
                        Old_First = BitConverter.ToUInt32(NBy, 4);
                        Old_Last = BitConverter.ToUInt32(NBy, 8);

                        UInt32 CutHour = 0;

                        byte[] back = BitConverter.GetBytes((UInt32)0);
                        // The four bytes at offset 16 are zeroed and then used as a counter that
                        // the loop below increases.
                        Buffer.BlockCopy(back, 0, NBy, 16, back.Length);
                        back = BitConverter.GetBytes(float.NaN);
                        // Every DataSize slot after the header is set to NaN, so any record
                        // outside the window reads as NaN in the new buffer.
                        for (int i_3 = ConstClass.BIN_HEADER_LENGTH; i_3 < NBy.Length; i_3 += ConstClass.DataSize)
                        {
                            Buffer.BlockCopy(back, 0, NBy, i_3, back.Length);
                        }
                        int i_2;
                        // Convert.ToInt32 throws a FormatException if field 3 is not a number.
                        int ch = Convert.ToInt32(sList[3]);
                        uint Time1 = 0;
                        uint sss = PublicMethods.ToTime(Convert.ToDateTime(sList[6], System.Globalization.CultureInfo.InvariantCulture));
                        UInt32 mult = BitConverter.ToUInt32(by, 68);
                        UInt32 Little = PublicMethods.GetFirstTime(mult, sss, i_m);

                        uint t1 = BitConverter.ToUInt32(mList[0], 4);


                        // Time1 visits each record time from Old_First to Old_Last in steps of
                        // i_m, and only times inside the adjusted window are copied.
                        for (Time1 = Old_First; Time1 <= Old_Last; Time1 += (uint)i_m)
                        {
                            if (Time1 >= BeginTime && Time1 <= EndTime)
                            {
                                // The record offset is the record index times the record size,
                                // plus the header. For example, with Old_First 1000, i_m 10, Time1
                                // 1030, ch 2 and a DataSize of 4, the offset is 3 * 2 * 4 +
                                // BIN_HEADER_LENGTH = 24 + BIN_HEADER_LENGTH.
                                i_2 = (int)(((Time1 - Old_First) / i_m) * ch * ConstClass.DataSize + ConstClass.BIN_HEADER_LENGTH);
                                // All ch channel values of the record are copied to the same
                                // offset in the new buffer.
                                Array.Copy(mList[j], i_2, NBy, i_2, ch * ConstClass.DataSize);
                                Single s1 = Single.NaN;

                                // NaN is detected by comparing string forms, because NaN never
                                // equals itself in a numeric comparison. Only the first channel
                                // value of the record is tested.
                                if (!s1.ToString().Equals(BitConverter.ToSingle(mList[j], i_2).ToString()))
                                {
                                    CutHour++;
                                    // The counter at offset 16 is written back after each
                                    // increment. It ends up equal to the number of in-window
                                    // records whose first value is not NaN.
                                    Buffer.BlockCopy(BitConverter.GetBytes(CutHour), 0, NBy, 16, 4);
                                }
                            }
                        }
                        NewList.Add(NBy);
                    }
                    #endregion
                    if (NewList.Count > 0)
                    {
                        // The new buffers are written to the output together with the entry's
                        // fields and the unchanged ini buffer.
                        ost.CreateData(sList[0], sList[2], sList[3], sList[4], sList[5], sList[6],
                            outputfile, by, NewList);
                    }
                    // When ProgressStep returns true, the loop stops, and the remaining entries
                    // are not written.
                    if (progressForm.ProgressStep(step))
                        break;
                    // DoEvents lets the progress form repaint and respond. The 500 ms sleep adds
                    // half a second for each processed entry.
                    Application.DoEvents();
                    System.Threading.Thread.Sleep(500);

                }
            }
            }
            finally
            {
            // The window is enabled again and the progress form is closed, also when an
            // exception leaves the loop.
            this.Enabled = true;
            // The progress form is disposed in finally, so it is created before the try and is
            // never null here.
            progressForm.Dispose();
            }
            // These steps run only when the loop finishes without an exception, including after an
            // early stop. The recent-folder list is refilled before the option XML is written and
            // the combo box is rebound.
            m_ClearUpCut.m_ClearUpCutFolderPathTextBox.Text = outputfile;
            SaveRecentlyOpenFolder(m_ClearUpCut.m_ClearUpCutRecentlyOpenedFolderComboBox, strPath);

            ReadWriteXml.WriteOptionSetXmlFile();
            m_ClearUpCut.BindRecent();
        }

        /// <summary>
        /// フォルダのすべてコピー
        /// </summary>
        /// <param name="aimPath"></param>
        /// <param name="srcPath"></param>
        private void FileAndFolderCopy(string aimPath, string srcPath)//目标路径
        {
            // A trailing separator is added so that joining it with entry names forms valid paths.
            // The target folder is created if needed. The target is the first parameter and the
            // source the second. An empty target path throws here.
            if (aimPath[aimPath.Length - 1] != Path.DirectorySeparatorChar)
                aimPath = aimPath + Path.DirectorySeparatorChar;
            if (!Directory.Exists(aimPath))
                Directory.CreateDirectory(aimPath);
            //得到原始文件夹
            //得到源文件下所有的目录及文件名，主要用到filesystementries，它包含了路径下所有的目录名以及文件名，directory.getfilesystementries的使用格式如下
            string[] fileList = Directory.GetFileSystemEntries(srcPath);

            //遍历所有的文件和目录
            foreach (string file in fileList)
            {
                // Folders are copied by recursion into a subfolder of the same name. Files are
                // copied with overwrite enabled.
                if (Directory.Exists(file))
                {
                    //先当作目录处理如果存在这个目录就递归copy该目录下面的文件
                    FileAndFolderCopy(aimPath + Path.GetFileName(file), file);

                }
                else
                {
                    File.Copy(file, aimPath + Path.GetFileName(file), true);//否则直接copy文件

                }
            }
        }

        /// <summary>
        /// 指定のフォルダを削除
        /// </summary>
        /// <param name="aimPath"></param>
        public void DeleteDir(string aimPath)
        {


            try
            {
                // The path is checked inside the try, so an empty string throws
                // IndexOutOfRangeException and is shown by the message box like any other failure.
                if (aimPath[aimPath.Length - 1] != Path.DirectorySeparatorChar)
                    aimPath = aimPath + Path.DirectorySeparatorChar;
                // Files are deleted one by one and subfolders by recursion before the folder
                // itself is removed.
                string[] fileList = Directory.GetFileSystemEntries(aimPath);
                foreach (string file in fileList)//先文件后文件夹
                {
                    if (Directory.Exists(file))
                    {
                        DeleteDir(aimPath + Path.GetFileName(file));
                    }

                    else
                    {
                        File.Delete(aimPath + Path.GetFileName(file));
                    }
                }

                // The final delete is recursive, so anything left in the folder is removed too.
                // Any exception ends the method with a message box.
                Directory.Delete(aimPath, true);

            }
            catch (Exception Flicker)
            {
                MessageBox.Show(Flicker.ToString());
            }
        }
        /// <summary>
        /// 左側のコンボボックスを編集
        /// </summary>
        /// <param name="cb"></param>
        /// <param name="SourceFilePath"></param>
        public void SaveRecentlyOpenFolder(ComboBox cb, string SourceFilePath)
        {
            // A two-character path such as "C:" becomes "C:\", so a bare drive is stored in the
            // same form as listed folders.
            if (SourceFilePath.Length == 2)
            {
                SourceFilePath += @"\";
            }
            // With two or more items the first item is dropped. With a single item, that item is
            // kept.
            if (cb.Items.Count > 1)
            {
                cb.Items.RemoveAt(0);
            }
            // Entries equal to the new path are removed (case-sensitive), so the path appears only
            // once, at the end.
            for (int i = cb.Items.Count - 1; i >= 0; i--)
            {
                if (string.Compare(cb.Items[i].ToString(), SourceFilePath) == 0)
                {
                    cb.Items.RemoveAt(i);
                }
            }

            DataStruct.RecentOpenFolderWithProcessingData recentOpenFolderWuthProcessingData = new DataStruct.RecentOpenFolderWithProcessingData();
            // The shared list is cleared and rebuilt from the combo box in reverse order, with the
            // new path last. For example, items A, B, C give C, B, A, then the new path.
            DataStruct.m_ArrayListRecentOpenFolderWithProcessingData.Clear();
            // With exactly 9 items, the item at index 8 is left out, so the list holds 8 old paths
            // plus the new one. Any other count keeps all items.
            if (cb.Items.Count == 9)
            {
                for (int i = cb.Items.Count - 2; i >= 0; i--)
                {
                    recentOpenFolderWuthProcessingData.m_strRecentOpen = cb.Items[i].ToString();
                    DataStruct.m_ArrayListRecentOpenFolderWithProcessingData.Add(recentOpenFolderWuthProcessingData);
                }
                recentOpenFolderWuthProcessingData.m_strRecentOpen = SourceFilePath;
                DataStruct.m_ArrayListRecentOpenFolderWithProcessingData.Add(recentOpenFolderWuthProcessingData);
                return;
            }
            for (int i = cb.Items.Count - 1; i >= 0; i--)
            {
                recentOpenFolderWuthProcessingData.m_strRecentOpen = cb.Items[i].ToString();
                DataStruct.m_ArrayListRecentOpenFolderWithProcessingData.Add(recentOpenFolderWuthProcessingData);
            }
            recentOpenFolderWuthProcessingData.m_strRecentOpen = SourceFilePath;
            DataStruct.m_ArrayListRecentOpenFolderWithProcessingData.Add(recentOpenFolderWuthProcessingData);
        }
        /// <summary>
        /// 右側のコンボボックスを編集
        /// </summary>
        /// <param name="cb"></param>
        /// <param name="DesFilePath"></param>
        public void SaveRecentlyOpenFolderRight(ComboBox cb, string DesFilePath)
        {
            // Same steps as SaveRecentlyOpenFolder, but it fills the right-side list: drive paths
            // get a backslash, the first item drops when there are two or more, and duplicates are
            // removed.
            if (DesFilePath.Length == 2)
            {
                DesFilePath += @"\";
            }
            if (cb.Items.Count > 1)
            {
                cb.Items.RemoveAt(0);
            }
            for (int i = cb.Items.Count - 1; i >= 0; i--)
            {
                if (string.Compare(cb.Items[i].ToString(), DesFilePath) == 0)
                {
                    cb.Items.RemoveAt(i);
                }
            }

            DataStruct.RecentOpenFolderWithProcessingDataRight recentOpenFolderWuthProcessingDataRight = new DataStruct.RecentOpenFolderWithProcessingDataRight();
            DataStruct.m_ArrayListRecentOpenFolderWithProcessingDataRight.Clear();
            // With exactly 9 remaining items, the one at index 8 is left out, so the list holds 8
            // old paths plus the new one.
            if (cb.Items.Count == 9)
            {
                for (int i = cb.Items.Count - 2; i >= 0; i--)
                {
                    recentOpenFolderWuthProcessingDataRight.m_strRecentOpen = cb.Items[i].ToString();
                    DataStruct.m_ArrayListRecentOpenFolderWithProcessingDataRight.Add(recentOpenFolderWuthProcessingDataRight);
                }
                recentOpenFolderWuthProcessingDataRight.m_strRecentOpen = DesFilePath;
                DataStruct.m_ArrayListRecentOpenFolderWithProcessingDataRight.Add(recentOpenFolderWuthProcessingDataRight);
                return;
            }
            for (int i = cb.Items.Count - 1; i >= 0; i--)
            {
                recentOpenFolderWuthProcessingDataRight.m_strRecentOpen = cb.Items[i].ToString();
                DataStruct.m_ArrayListRecentOpenFolderWithProcessingDataRight.Add(recentOpenFolderWuthProcessingDataRight);
            }
            recentOpenFolderWuthProcessingDataRight.m_strRecentOpen = DesFilePath;
            DataStruct.m_ArrayListRecentOpenFolderWithProcessingDataRight.Add(recentOpenFolderWuthProcessingDataRight);
        }
        /// <summary>
        /// メインウィンドウのロード中
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void MainWindow_Load(object sender, EventArgs e)
        {
            // When started with the tasktray command and the option to always keep the notify icon
            // is set, the window starts hidden (minimized and out of the taskbar since the constructor).
            if (NotifyIconStructFile.NotifyIconStruct.NotifyIconCommand.m_bIsHaveTasktrayCommand &&
                  DataStruct.OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon)
            {
                this.Hide();
            }
        }
        /// <summary>
        /// HRシリーズのSDカード情報を読み込む
        /// </summary>
        public void BindSDCards()
        {
            // The raw settings bytes in arrSET are converted into LRSettingsList through ref
            // before the grid is filled from it.
            global::SerialCommunication.SerialCommunicationClass.ConvBytes_To_LR5000Settings(LR5092SDCardSet.arrSET, ref LR5092SDCardSet.LRSettingsList);

            // Each row is added before AssignmentDgvs writes into Rows[i], because the assignment
            // addresses the row by index.
            m_SDCardSetManipulate.m_SDCSoureDateDataGridView.Rows.Clear();
            for (int i = 0; i < LR5092SDCardSet.LRSettingsList.Count; i++)
            {
                AddSDCards(m_SDCardSetManipulate.m_SDCSoureDateDataGridView);
                ClassLR5000Info.LR5000Settings LrSetting = (ClassLR5000Info.LR5000Settings)LR5092SDCardSet.LRSettingsList[i];
                AssignmentDgvs(m_SDCardSetManipulate.m_SDCSoureDateDataGridView, i, LrSetting);
            }
            // With exactly 16 settings the grid offers no new-row line. Otherwise the new row is
            // counted in Rows.Count, for example 5 settings give 6 rows. NextButtonClick depends
            // on this.
            if (LR5092SDCardSet.LRSettingsList.Count == 16)
            {
                m_SDCardSetManipulate.m_SDCSoureDateDataGridView.AllowUserToAddRows = false;;
            }
            else
            {
                m_SDCardSetManipulate.m_SDCSoureDateDataGridView.AllowUserToAddRows = true;
            }
        }

        /// <summary>
        /// SET.xmlのSDカード情報を読み込む
        /// </summary>
        public void BindSDCardPC()
        {
            // Nowプログラム用のSetting
            LR5092SetSDXml pcSettingsSet = new LR5092SetSDXml();
            LR5092XmlSerializer<LR5092SetSDXml> xs1 = new LR5092XmlSerializer<LR5092SetSDXml>();

            m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.Rows.Clear();


            // pcSettingsSet is replaced through the out parameter before the file's existence is
            // checked.
            xs1.DeserializeSDCardSetData(PublicClass.GetApplicationPath("SD") + @"\SET.xml", out pcSettingsSet);

            // ファイルあるかどうかをチェックする
            if (File.Exists(PublicClass.GetApplicationPath("SD") + @"\SET.xml"))
            {
                // LRSettingsXML is cleared and rebuilt only when SET.xml exists. Otherwise the
                // method returns with the grid already cleared, while LRSettingsXML and
                // AllowUserToAddRows keep their earlier values.
                LR5092SDCardSet.LRSettingsXML.Clear();
                for (int i = 0; i < pcSettingsSet.SDList.Count; i++)
                {
                    XmlSDCards(m_SDCardSetManipulate.m_SDCPurposeDataDataGridView);
                    SDSetXml xmlSettings = pcSettingsSet.SDList[i];
                    AssignmentDgvsXml(m_SDCardSetManipulate.m_SDCPurposeDataDataGridView, i, xmlSettings);
                    LR5092SDCardSet.LRSettingsXML.Add(xmlSettings);
                }
            }
            else
            {
                return;
            }

            // Same rule as the device grid: exactly 16 entries turn off the new-row line.
            if (LR5092SDCardSet.LRSettingsXML.Count == 16)
            {
                m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.AllowUserToAddRows = false;
            }
            else
            {
                m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.AllowUserToAddRows = true;
            }
        }

        /// <summary>
        ///「次へ」ボトンクリック
        /// </summary>
        public void NextButtonClick()
        {
            // Both grids are bound first because every branch below reads the row counts and
            // AllowUserToAddRows that they set.
            BindSDCards();
            BindSDCardPC();

            // Rows.Count - 1 is the index of the new row whenever AllowUserToAddRows is true; for
            // example, 5 settings give index 5. Throughout, false goes with the XML grid and true
            // with the device grid.
            if (m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.Rows.Count < 16 && m_SDCardSetManipulate.m_SDCSoureDateDataGridView.Rows.Count < 16)
            {
                m_SDCardSetManipulate.HideCheckBoxCotrol((m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.Rows.Count - 1), false);
                m_SDCardSetManipulate.HideCheckBoxCotrol((m_SDCardSetManipulate.m_SDCSoureDateDataGridView.Rows.Count - 1), true);
            }
            else if (m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.Rows.Count == 16 && m_SDCardSetManipulate.m_SDCSoureDateDataGridView.Rows.Count < 16)
            {
                // A count of 16 with AllowUserToAddRows off means 16 real settings, so only the
                // device grid is called. When it is on, the 16 rows are 15 settings plus the new
                // row.
                if (m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.AllowUserToAddRows == false)
                {
                    m_SDCardSetManipulate.HideCheckBoxCotrol((m_SDCardSetManipulate.m_SDCSoureDateDataGridView.Rows.Count - 1), true);
                    return;
                }
                else
                {
                    m_SDCardSetManipulate.HideCheckBoxCotrol((m_SDCardSetManipulate.m_SDCSoureDateDataGridView.Rows.Count - 1), true);
                    m_SDCardSetManipulate.HideCheckBoxCotrol((m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.Rows.Count - 1), false);
                }
            }
            else if (m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.Rows.Count < 16 && m_SDCardSetManipulate.m_SDCSoureDateDataGridView.Rows.Count == 16)
            {
                // Mirror of the branch above, with the device grid at 16 rows.
                if (m_SDCardSetManipulate.m_SDCSoureDateDataGridView.AllowUserToAddRows == false)
                {
                    m_SDCardSetManipulate.HideCheckBoxCotrol((m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.Rows.Count - 1), false);
                    return;
                }
                else
                {
                    m_SDCardSetManipulate.HideCheckBoxCotrol((m_SDCardSetManipulate.m_SDCSoureDateDataGridView.Rows.Count - 1), true);
                    m_SDCardSetManipulate.HideCheckBoxCotrol((m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.Rows.Count - 1), false);
                }
            }
            else if (m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.Rows.Count < 16 && m_SDCardSetManipulate.m_SDCSoureDateDataGridView.Rows.Count > 16)
            {
                m_SDCardSetManipulate.m_SDCSoureDateDataGridView.AllowUserToAddRows = false; ;
                m_SDCardSetManipulate.HideCheckBoxCotrol((m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.Rows.Count - 1), false);
            }
            else if (m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.Rows.Count == 0 && m_SDCardSetManipulate.m_SDCSoureDateDataGridView.Rows.Count < 16)
            {
                m_SDCardSetManipulate.HideCheckBoxCotrol((m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.Rows.Count), false);
                m_SDCardSetManipulate.HideCheckBoxCotrol((m_SDCardSetManipulate.m_SDCSoureDateDataGridView.Rows.Count - 1), true);
            }
            else if (m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.Rows.Count < 16 && m_SDCardSetManipulate.m_SDCSoureDateDataGridView.Rows.Count == 0)
            {
                m_SDCardSetManipulate.HideCheckBoxCotrol((m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.Rows.Count - 1), false);
                m_SDCardSetManipulate.HideCheckBoxCotrol((m_SDCardSetManipulate.m_SDCSoureDateDataGridView.Rows.Count), true);
            }
            else if (m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.Rows.Count == 0 && m_SDCardSetManipulate.m_SDCSoureDateDataGridView.Rows.Count == 0)
            {
                m_SDCardSetManipulate.HideCheckBoxCotrol((m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.Rows.Count), false);
                m_SDCardSetManipulate.HideCheckBoxCotrol((m_SDCardSetManipulate.m_SDCSoureDateDataGridView.Rows.Count), true);
            }
            else if (m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.Rows.Count == 16 && m_SDCardSetManipulate.m_SDCSoureDateDataGridView.Rows.Count == 16)
            {
                // When both grids have 16 rows, the four combinations of AllowUserToAddRows decide
                // which grids are called. When both are off, neither is called.
                if (m_SDCardSetManipulate.m_SDCSoureDateDataGridView.AllowUserToAddRows == false && m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.AllowUserToAddRows == true)
                {
                    m_SDCardSetManipulate.HideCheckBoxCotrol((m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.Rows.Count - 1), false);
                }
                else if (m_SDCardSetManipulate.m_SDCSoureDateDataGridView.AllowUserToAddRows == true && m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.AllowUserToAddRows == false)
                {
                    m_SDCardSetManipulate.HideCheckBoxCotrol((m_SDCardSetManipulate.m_SDCSoureDateDataGridView.Rows.Count - 1), true);
                }
                else if (m_SDCardSetManipulate.m_SDCSoureDateDataGridView.AllowUserToAddRows == false && m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.AllowUserToAddRows == false)
                {
                }
                else if (m_SDCardSetManipulate.m_SDCSoureDateDataGridView.AllowUserToAddRows == true && m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.AllowUserToAddRows == true)
                {
                    m_SDCardSetManipulate.HideCheckBoxCotrol((m_SDCardSetManipulate.m_SDCSoureDateDataGridView.Rows.Count - 1), true);
                    m_SDCardSetManipulate.HideCheckBoxCotrol((m_SDCardSetManipulate.m_SDCPurposeDataDataGridView.Rows.Count - 1), false);
                }
            }
        }
        /// <summary>
        ///右側一覧シートを追加 
        /// </summary>
        /// <param name="dgv"></param>
        public void AddSDCards(DataGridView dgv)
        {
            // The row gets 12 cells in column order: a check box, a delete button cell, an edit
            // button cell and nine text cells. Its height is 26.
            DataGridViewCell cell1;
            DataGridViewCell cell2;
            DataGridViewCell cell3;
            DataGridViewCell cell4;
            DataGridViewCell cell5;
            DataGridViewCell cell6;
            DataGridViewCell cell7;
            DataGridViewCell cell8;
            DataGridViewCell cell9;
            DataGridViewCell cell10;
            DataGridViewCell cell11;
            DataGridViewCell cell12;
            cell1 = new DataGridViewCheckBoxCell();
            cell2 = new DataGridViewButtonCellDel();
            cell3 = new DataGridViewButtonCellEdi();
            cell4 = new DataGridViewTextBoxCell();
            cell5 = new DataGridViewTextBoxCell();
            cell6 = new DataGridViewTextBoxCell();
            cell7 = new DataGridViewTextBoxCell();
            cell8 = new DataGridViewTextBoxCell();
            cell9 = new DataGridViewTextBoxCell();
            cell10 = new DataGridViewTextBoxCell();
            cell11 = new DataGridViewTextBoxCell();
            cell12 = new DataGridViewTextBoxCell();

            DataGridViewRow ro = new DataGridViewRow();
            ro.Height = 26;
            ro.Cells.Add(cell1);
            ro.Cells.Add(cell2);
            ro.Cells.Add(cell3);
            ro.Cells.Add(cell4);
            ro.Cells.Add(cell5);
            ro.Cells.Add(cell6);
            ro.Cells.Add(cell7);
            ro.Cells.Add(cell8);
            ro.Cells.Add(cell9);
            ro.Cells.Add(cell10);
            ro.Cells.Add(cell11);
            ro.Cells.Add(cell12);

            dgv.Rows.Add(ro);
        }
        /// <summary>
        /// 左側一覧シートを追加
        /// </summary>
        /// <param name="dgv"></param>
        public void XmlSDCards(DataGridView dgv)
        {
            // Builds the same 12-cell, 26-pixel row as AddSDCards, for the XML grid.
            DataGridViewCell cell1;
            DataGridViewCell cell2;
            DataGridViewCell cell3;
            DataGridViewCell cell4;
            DataGridViewCell cell5;
            DataGridViewCell cell6;
            DataGridViewCell cell7;
            DataGridViewCell cell8;
            DataGridViewCell cell9;
            DataGridViewCell cell10;
            DataGridViewCell cell11;
            DataGridViewCell cell12;
            cell1 = new DataGridViewCheckBoxCell();
            cell2 = new DataGridViewButtonCellDel();
            cell3 = new DataGridViewButtonCellEdi();
            cell4 = new DataGridViewTextBoxCell();
            cell5 = new DataGridViewTextBoxCell();
            cell6 = new DataGridViewTextBoxCell();
            cell7 = new DataGridViewTextBoxCell();
            cell8 = new DataGridViewTextBoxCell();
            cell9 = new DataGridViewTextBoxCell();
            cell10 = new DataGridViewTextBoxCell();
            cell11 = new DataGridViewTextBoxCell();
            cell12 = new DataGridViewTextBoxCell();

            DataGridViewRow row = new DataGridViewRow();
            row.Height = 26;
            row.Cells.Add(cell1);
            row.Cells.Add(cell2);
            row.Cells.Add(cell3);
            row.Cells.Add(cell4);
            row.Cells.Add(cell5);
            row.Cells.Add(cell6);
            row.Cells.Add(cell7);
            row.Cells.Add(cell8);
            row.Cells.Add(cell9);
            row.Cells.Add(cell10);
            row.Cells.Add(cell11);
            row.Cells.Add(cell12);

            dgv.Rows.Add(row);
        }

        /// <summary>
        /// 右側一覧シートに対して数値補入
        /// </summary>
        /// <param name="dgv"></param>
        /// <param name="index"></param>
        /// <param name="lr5000Settings"></param>
        public void AssignmentDgvs(DataGridView dgv, int index, ClassLR5000Info.LR5000Settings lr5000Settings)
        {
            // The helper instance maps the interval and the start and stop methods to display text
            // for cells 9 to 11.
            LR5092SDCardSet sdcardset = new LR5092SDCardSet();

            // The number shown is 1-based, so index 0 displays 1. Cells 0 to 2 are left unset.
            dgv.Rows[index].Cells[3].Value = (index + 1);
            dgv.Rows[index].Cells[4].Value = (PublicClass.ConvertOption(lr5000Settings.ModuleKind));
            dgv.Rows[index].Cells[5].Value = (lr5000Settings.SerialNumber.ToString());
            dgv.Rows[index].Cells[6].Value = (lr5000Settings.ModuleComment);
            dgv.Rows[index].Cells[7].Value = (lr5000Settings.CH1_Comment);
            dgv.Rows[index].Cells[8].Value = (lr5000Settings.CH2_Comment);
            dgv.Rows[index].Cells[9].Value = sdcardset.IntervalSec(lr5000Settings.IntervalSec);
            dgv.Rows[index].Cells[10].Value = sdcardset.RecStartMethod(lr5000Settings.RecStartMethod);
            dgv.Rows[index].Cells[11].Value = sdcardset.RecStopMethod(lr5000Settings.RecStopMethod);
            // RecMode is used as an index into the GetRecMode() list, so it must be in range for
            // that list.
            dgv.Rows[index].Cells[12].Value = LR5092CollectorSet.GetRecMode()[lr5000Settings.RecMode].RecordMod;
        }
    }
}
