/*
 * Builds the DataTable sources behind the data-clear grids. Two methods list the visible .hrp2
 * files of a folder, and one of them adds a check-box column that keeps rows already checked in
 * another table. A third method parses one such file: it follows each record to a module .ini and
 * a daily .bin file and turns their binary fields into display rows. Header text for that record
 * grid comes from the resource manager loaded in the constructor. Read errors mostly end in a
 * null, empty or partial table, sometimes after a message box, rather than an exception.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data;
using System.IO;
using System.Windows.Forms;
using System.Globalization;
using System.Resources;
using Brilavel.LR5000;
using Brilavel.LR5000.Lib;
using Daltedor.OperationRecorder;

namespace Daltedor.DataClearUp
{
    /// <summary>
    /// データ消去图画的DataGridView数据源设置类
    /// </summary>
    public class DataGridViewSource
    {
        #region 成员变量
        /// <summary>
        /// Res_DataClearUp资源文件
        /// </summary>
        private ResourceManager rm;
        /// <summary>
        /// Reads whole .ini and .bin files into byte buffers for DataGridViewSourceWithCut; one
        /// instance is shared by every call on this object.
        /// </summary>
        private OperationSmallRecorder smallrecorder = new OperationSmallRecorder();
        #endregion


        #region 构造函数
        public DataGridViewSource()
        {
            // The strings it returns serve as column names when the record table is built and as
            // keys when its cells are filled and columns removed, so they must differ; two equal
            // strings would make Columns.Add throw.
            rm = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_ClearUp.Res_DataClearUp");
        }
        #endregion

        #region 数据源设置

        /// <summary>
        /// 筛选对话框下显示的文件名
        /// </summary>
        /// <param name="FilePath">文件路径</param>
        /// <param name="Selectdt">当前DataGridViewLeft里已经选择的数据</param>
        /// <returns>数据</returns>
        public DataTable DataGridViewSourceWithCheckBoxFileName(string FilePath, DataTable Selectdt)
        {
            // These three columns match the ones read from Selectdt, so checked rows can be copied
            // across by position.
            DataTable dt = new DataTable();
            dt.Columns.Add("ClearUpCheckBox", typeof(bool));
            dt.Columns.Add("FileName", typeof(string));
            dt.Columns.Add("FilePathName", typeof(string));
            Dictionary<string, string> selectdic = new Dictionary<string, string>();
            if (Selectdt != null && Selectdt.Rows.Count > 0)
            {
                // Only checked rows are kept. Each is copied ahead of the folder listing, and its
                // FilePathName is recorded in selectdic so the folder scan can skip it.
                // Dictionary.Add throws if two checked rows share the same FilePathName.
                DataRow[] selrows = Selectdt.Select("ClearUpCheckBox='true'");
                for(int i = 0; i < selrows.Length; i ++)
                {
                    DataRow row = dt.NewRow();
                    row[0] = selrows[i]["ClearUpCheckBox"];
                    row[1] = selrows[i]["FileName"];
                    row[2] = selrows[i]["FilePathName"];
                    selectdic.Add(selrows[i]["FilePathName"].ToString(),selrows[i]["FilePathName"].ToString());
                    dt.Rows.Add(row);
                }
            }

            DirectoryInfo dirinfo = new DirectoryInfo(FilePath);
            FileInfo[] files = null;
            try
            {
                files = dirinfo.GetFiles();

            }
            catch (ArgumentNullException e)
            {
                throw e;
            }
            catch (DirectoryNotFoundException e)
            {
                throw e;
            }
            catch
            {
                // Any other listing error returns only the carried-over checked rows.
                return dt;
            }

            for (int j = 0; j < files.Length; j++)
            {
                // Keeps files whose attribute text lacks Hidden and whose extension is .hrp2 in
                // any letter case; for example a.HRP2 passes, while a.txt and a hidden b.hrp2 do
                // not.
                if (!files[j].Attributes.ToString().Contains("Hidden") && files[j].Extension.ToLower().Equals(".hrp2"))
                {
                    // The key is plain concatenation, so it matches a carried-over row only if
                    // that row's path was built the same way: folder C:\d and file a.hrp2 give
                    // C:\d\a.hrp2, and FileName becomes a.
                    string strtmpName = FilePath + "\\" + files[j].Name.ToString();
                    DataRow row = dt.NewRow();
                    row[0] = false;
                    row[1] = files[j].Name.ToString().Substring(0, files[j].Name.ToString().LastIndexOf('.'));
                    row[2] = strtmpName;
                    try
                    {
                        // The indexer throws KeyNotFoundException for a path that was not carried
                        // over, and the catch then adds the new unchecked row; a carried-over path
                        // is skipped, so it appears once and stays checked.
                        if (selectdic[strtmpName] != null)
                            continue;
                        else
                            dt.Rows.Add(row);
                    }
                    catch
                    {
                        dt.Rows.Add(row);
                    }
                    
                }
            }
            return dt;
        }

        /// <summary>
        /// 筛选对话框下显示的文件名，不带复选框
        /// </summary>
        /// <param name="FilePath">文件路径</param>
        /// <returns>数据</returns>
        public DataTable DataGridViewSourceWithFileName(string FilePath)
        {
            // A missing folder gives null, while a listing error or a folder with no matching file
            // gives an empty table, so callers see both results.
            if (!Directory.Exists(FilePath))
            {
                return null;
            }

            DataTable dt = new DataTable();
            dt.Columns.Add("FileName", typeof(string));
            dt.Columns.Add("FilePathName", typeof(string));

            DirectoryInfo dirinfo = new DirectoryInfo(FilePath);
            FileInfo[] files = null;
            try
            {
                files = dirinfo.GetFiles();

            }
            catch (ArgumentNullException e)
            {
                throw e;
            }
            catch (DirectoryNotFoundException e)
            {
                throw e;
            }
            catch
            {
                return dt;
            }

            for (int i = 0; i < files.Length; i++)
            {
                // Same filter and naming as the check-box variant, with no earlier selection
                // merged in.
                if (!files[i].Attributes.ToString().Contains("Hidden") && files[i].Extension.ToLower().Equals(".hrp2"))
                {
                    string strtmpName = FilePath + "\\" + files[i].Name.ToString();
                    DataRow row = dt.NewRow();
                    row["FileName"] = files[i].Name.ToString().Substring(0, files[i].Name.ToString().LastIndexOf('.'));
                    row["FilePathName"] = strtmpName;
                    dt.Rows.Add(row);
                }
            }
            return dt;
        }
        /// <summary>
        /// 数据消去主体显示的DataGridView数据源设置
        /// </summary>
        /// <param name="FilePath">文件路径</param>
        /// <returns>DataGridView数据源</returns>
        public DataTable DataGridViewSourceWithCut(string FilePath)
        {
            DataTable dt = new DataTable();

            //两个通道是否都为空
            bool ch1isnull = true;//通道一
            // Both flags start true, and any row that fills a channel clears its flag; after all
            // rows, the columns of a channel that no row used are removed.
            bool ch2isnull = true;//通道二
            //设置DataTable属性
            dt.Columns.Add("ClearUpCheckBox", typeof(bool));
            dt.Columns.Add("Index", typeof(int));
            // Resource strings double as column keys; Index, TypeNumber and FilePathName keep
            // fixed names.
            dt.Columns.Add(rm.GetString("Res_strModel"), typeof(string));
            dt.Columns.Add(rm.GetString("Res_strModels"), typeof(string));
            dt.Columns.Add(rm.GetString("Res_strTypeNumber"), typeof(string));
            dt.Columns.Add(rm.GetString("Res_strCH1"), typeof(string));
            dt.Columns.Add(rm.GetString("Res_strCH2"), typeof(string));
            dt.Columns.Add(rm.GetString("Res_strCH1U"), typeof(string));
            dt.Columns.Add(rm.GetString("Res_strCH2U"), typeof(string));
            dt.Columns.Add(rm.GetString("Res_strTime"), typeof(string));
            dt.Columns.Add(rm.GetString("Res_strBegin"), typeof(string));
            dt.Columns.Add(rm.GetString("Res_strEnd"), typeof(string));
            dt.Columns.Add("TypeNumber", typeof(string));
            dt.Columns.Add("FilePathName", typeof(string));
            // Index numbers rows 1, 2, 3 in the order they are added, so it is never set by hand
            // below.
            dt.Columns["Index"].AutoIncrement = true;
            dt.Columns["Index"].AutoIncrementSeed = 1;
            dt.Columns["Index"].AutoIncrementStep = 1;

            StringBuilder sb = new StringBuilder();
            if (File.Exists(FilePath))
            {
                //打开文件
                FileStream fiel = new FileStream(FilePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
                // Opened read-only with FileShare.ReadWrite so another writer can keep the file
                // open; text is decoded as Shift-JIS.
                StreamReader sr = new StreamReader(fiel, ConstClass.Shiftjis);

                //读出文件
                sr.ReadLine();//跳过第一行

                try
                {
                    // Lines are joined with '#' and later split on it, so a '#' inside a line also
                    // splits that line into separate records. A read error shows a message box and
                    // keeps the lines read so far.
                    while (sr.Peek() >= 0)
                    {
                        sb.Append(sr.ReadLine());
                        sb.Append("#");

                    }
                }
                catch (Exception exp)
                {
                    MessageBox.Show(exp.ToString());
                }
                finally
                {
                    sr.Close();
                    fiel.Close();
                }
            }
            else
                return null;
            // Drops the trailing '#'; if no line followed the skipped first line, the method
            // returns null, as it does for a missing file.
            if (sb.Length > 0)
            {
                sb.Remove(sb.Length - 1, 1);
            }
            else
                return null;
            string[] strRecData = sb.ToString().Split(new char[] { '#' });
            foreach (string m in strRecData)
            {
                string[] strsource = m.Split(new char[] { ',' });
                // Only records with exactly seven comma-separated fields are used, and others are
                // skipped silently. Field 0, and field 1 padded to three digits, name the module
                // files; field 4 gives the models text.
                if (strsource.Length == 7)
                {
                    //取得arg文件的名字
                    string strtempname = FilePath.Substring(0, FilePath.LastIndexOf('.')) + "\\SET\\Module\\" + strsource[0] + "_" + strsource[1].PadLeft(3, '0') + ".ini";
                    string strfilename = "";
                    if (File.Exists(strtempname))
                    {
                        try
                        {
                            byte[] _tbuf = smallrecorder.GetBuf(strtempname);
                            // The values at offsets 68 and 72 serve as the start and end passed to
                            // GetDays and ToDate, and the same offsets fill the Begin and End
                            // columns later.
                            uint datebegin = BitConverter.ToUInt32(_tbuf, 68);
                            uint dateend = BitConverter.ToUInt32(_tbuf, 72);
                            int days = PublicMethods.GetDays(datebegin, dateend);
                            // Tries each day from the start date up to days later, building a path
                            // of the form Yyyyy_MM\Ddd_X_007.bin, and stops at the first that
                            // exists. If none exists, strfilename holds the last day's candidate;
                            // if the loop never runs, it stays empty.
                            for (int i = 0; i <= days; i++)
                            {
                                DateTime _temptime = PublicMethods.ToDate(datebegin).Date.AddDays(i);
                                strfilename = FilePath.Substring(0, FilePath.LastIndexOf('.')) + "\\Y" + _temptime.ToString("yyyy", CultureInfo.InvariantCulture) + "_" + _temptime.ToString("MM") + "\\D" + _temptime.ToString("dd") + "_" + strsource[0] + "_" + strsource[1].PadLeft(3, '0') + ".bin";
                                if (File.Exists(strfilename))
                                    break;
                            }


                            // Reads whatever path the loop left. An exception here or anywhere in
                            // this block shows a message box and returns null for the whole table,
                            // dropping rows already built.
                            byte[] _buffile = smallrecorder.GetBuf(strfilename);

                            DataRow dtr = dt.NewRow();
                            dtr["ClearUpCheckBox"] = true;
                            dtr[rm.GetString("Res_strModels")] = strsource[4].Replace("\"", " ").Trim();
                            dtr[rm.GetString("Res_strTypeNumber")] = strsource[0];
                            // Model text is the 12 Shift-JIS bytes from offset 2 of the .ini
                            // buffer, with NUL padding trimmed.
                            dtr[rm.GetString("Res_strModel")] = ConstClass.Shiftjis.GetString(_tbuf, 2, 12).Trim("\0".ToCharArray());

                            UInt16 dataType = BitConverter.ToUInt16(_tbuf, 76);
                            UInt16 ChNum = 0;
                            ChNum = BitConverter.ToUInt16(_tbuf, 78);
                            // Channel columns depend on the values at offsets 78 and 76. A value
                            // above 4 at 78 fills channel 1 only; otherwise the mode at 76
                            // decides, and a mode not tested below leaves all four channel cells
                            // unset.
                            if (ChNum > 4)
                            {
                                ch1isnull = false;
                                dtr[rm.GetString("Res_strCH1")] = ConstClass.Shiftjis.GetString(_tbuf, 124, 42).Trim("\0".ToCharArray());
                                short sn1 = BitConverter.ToInt16(_tbuf, 88);
                                // Unit text is the string ConvExp2String makes from the short at
                                // offset 88, followed by the 22-byte text at offset 90.
                                string s1 = Define.ConvExp2String((int)sn1);
                                dtr[rm.GetString("Res_strCH1U")] = s1 + ConstClass.Shiftjis.GetString(_tbuf, 90, 22).Trim("\0".ToCharArray());
                                dtr[rm.GetString("Res_strCH2")] = "";
                                dtr[rm.GetString("Res_strCH2U")] = "";

                            }
                            else if (dataType == (UInt16)Define.DataMode.ET || dataType == (UInt16)Define.DataMode.TH)
                            {
                                // For ET and TH, the single block at offsets 124, 88 and 90 goes
                                // to the CH1 columns when the count is 1 and to the CH2 columns
                                // for any other count.
                                if (ChNum == 1)
                                {
                                    ch1isnull = false;
                                    dtr[rm.GetString("Res_strCH1")] = ConstClass.Shiftjis.GetString(_tbuf, 124, 42).Trim("\0".ToCharArray());
                                    short sn = BitConverter.ToInt16(_tbuf, 88);
                                    string _s = Define.ConvExp2String((int)sn);
                                    dtr[rm.GetString("Res_strCH1U")] = _s + ConstClass.Shiftjis.GetString(_tbuf, 90, 22).Trim("\0".ToCharArray());
                                    dtr[rm.GetString("Res_strCH2")] = "";
                                    dtr[rm.GetString("Res_strCH2U")] = "";
                                }
                                else
                                {
                                    ch2isnull = false;
                                    dtr[rm.GetString("Res_strCH1")] = "";
                                    dtr[rm.GetString("Res_strCH1U")] = "";
                                    dtr[rm.GetString("Res_strCH2")] = ConstClass.Shiftjis.GetString(_tbuf, 124, 42).Trim("\0".ToCharArray());
                                    short sn1 = BitConverter.ToInt16(_tbuf, 88);
                                    string s1 = Define.ConvExp2String((int)sn1);
                                    dtr[rm.GetString("Res_strCH2U")] = s1 + ConstClass.Shiftjis.GetString(_tbuf, 90, 22).Trim("\0".ToCharArray());

                                }
                            }
                            else if (dataType == (UInt16)Define.DataMode.V)
                            {
                                // V fills both channels, reading the second from offsets 212, 176
                                // and 178.
                                ch1isnull = false;
                                ch2isnull = false;
                                dtr[rm.GetString("Res_strCH1")] = ConstClass.Shiftjis.GetString(_tbuf, 124, 42).Trim("\0".ToCharArray());
                                short sn1 = BitConverter.ToInt16(_tbuf, 88);
                                string s1 = Define.ConvExp2String((int)sn1);
                                dtr[rm.GetString("Res_strCH1U")] = s1 + ConstClass.Shiftjis.GetString(_tbuf, 90, 22).Trim("\0".ToCharArray());
                                dtr[rm.GetString("Res_strCH2")] = ConstClass.Shiftjis.GetString(_tbuf, 212, 42).Trim("\0".ToCharArray());
                                sn1 = BitConverter.ToInt16(_tbuf, 176);
                                s1 = Define.ConvExp2String((int)sn1);
                                dtr[rm.GetString("Res_strCH2U")] = s1 + ConstClass.Shiftjis.GetString(_tbuf, 178, 22).Trim("\0".ToCharArray());
                            }
                            else if (dataType == (UInt16)Define.DataMode.TH2)
                            {
                                // TH2 reads its second channel from offsets 476, 440 and 442
                                // instead.
                                ch1isnull = false;
                                ch2isnull = false;
                                dtr[rm.GetString("Res_strCH1")] = ConstClass.Shiftjis.GetString(_tbuf, 124, 42).Trim("\0".ToCharArray());
                                short sn1 = BitConverter.ToInt16(_tbuf, 88);
                                string s1 = Define.ConvExp2String((int)sn1);
                                dtr[rm.GetString("Res_strCH1U")] = s1 + ConstClass.Shiftjis.GetString(_tbuf, 90, 22).Trim("\0".ToCharArray());
                                dtr[rm.GetString("Res_strCH2")] = ConstClass.Shiftjis.GetString(_tbuf, 476, 42).Trim("\0".ToCharArray());
                                sn1 = BitConverter.ToInt16(_tbuf, 440);
                                s1 = Define.ConvExp2String((int)sn1);
                                dtr[rm.GetString("Res_strCH2U")] = s1 + ConstClass.Shiftjis.GetString(_tbuf, 442, 22).Trim("\0".ToCharArray());
                            }
                            // The value at offset 12 of the .bin buffer is shown as seconds up to
                            // 30 and as whole minutes up to 1800 (600 gives 10, 45 gives 0). It
                            // shows as 60 minutes at exactly 3600 and as 1 day at C_OneDaySec; any
                            // other value leaves the time cell empty.
                            int timetmp = BitConverter.ToInt32(_buffile, 12);
                            if (timetmp <= 30)
                            {
                                dtr[rm.GetString("Res_strTime")] = timetmp.ToString() + rm.GetString("Res_strSec");
                            }
                            else if (timetmp <= 60 * 30)
                            {
                                dtr[rm.GetString("Res_strTime")] = (timetmp / 60).ToString() + rm.GetString("Res_strMin");
                            }
                            else if (timetmp == 60 * 60)
                            {
                                dtr[rm.GetString("Res_strTime")] = "60" + rm.GetString("Res_strMin");
                            }
                            else if (timetmp == ConstClass.C_OneDaySec)
                            {
                                dtr[rm.GetString("Res_strTime")] = "1" + rm.GetString("Res_strDay");
                            }

                            // Begin and End are string columns, so the date value is stored as
                            // text.
                            dtr[rm.GetString("Res_strBegin")] = (PublicMethods.ToDate(BitConverter.ToUInt32(_tbuf, 68)));
                            dtr[rm.GetString("Res_strEnd")] = (PublicMethods.ToDate(BitConverter.ToUInt32(_tbuf, 72)));


                            // The fixed-name TypeNumber column keeps field 1 unpadded, and
                            // FilePathName keeps the source file path.
                            dtr["TypeNumber"] = strsource[1];
                            dtr["FilePathName"] = FilePath;
                            dt.Rows.Add(dtr);

                        }
                        catch (Exception exp)
                        {
                            MessageBox.Show(exp.ToString());
                            return null;
                        }

                    }
                }

            }
            // Columns are dropped only when no row used the channel; rows that used only the other
            // channel keep empty strings here.
            if (ch1isnull)
            {
                dt.Columns.Remove(rm.GetString("Res_strCH1"));
                dt.Columns.Remove(rm.GetString("Res_strCH1U"));
            }
            if (ch2isnull)
            {
                dt.Columns.Remove(rm.GetString("Res_strCH2"));
                dt.Columns.Remove(rm.GetString("Res_strCH2U"));
            }
            return dt;
        }
        #endregion

    }
}
