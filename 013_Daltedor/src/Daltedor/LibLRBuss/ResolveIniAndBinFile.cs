/*
 * Turns a recording location into a list of LR5000Setting objects by reading a fixed-layout ini
 * file for each row of a table and the header of one matching daily bin file. ResolveIniAndBin
 * splits the path into a base name and a name with the hrp extension, then asks
 * OperationSmallRecorder for the table whose "INI" column names each module. For each row it reads
 * the start and stop times from the ini and searches day by day for the first bin file that
 * exists. It then decodes the host and channel fields from byte offsets, choosing the channel
 * layout by model name and record-mode word. The resource manager supplies the localized
 * record-mode labels.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.IO;
using System.Data;
using Daltedor.OperationRecorder;
using Daltedor.LibLRBuss;
using System.Globalization;
using Brilavel.LR5000.Lib;
using System.Resources;

namespace Daltedor.LibLRBuss
{
    /// <summary>
    /// 用来处理ini，bin文件。
    /// </summary>
    public class ResolveIniAndBinFile
    {
        /// <summary>
        /// file operation class.
        /// </summary>
        Daltedor.OperationRecorder.OperationSmallRecorder operat;

        /// <summary>
        /// This is the same resource source that ModelName uses. Here only the clockwise and
        /// statistics labels are taken from it.
        /// </summary>
        ResourceManager rm;

        public ResolveIniAndBinFile()
        {
            rm = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_ClearUp.Res_LR5000Operate");
            operat = new Daltedor.OperationRecorder.OperationSmallRecorder();
        }

        #region IEnumerable<LR5000Setting> ResolveIniAndBin(FullName)
        /// <summary>
        /// 从记录的文件夹中获取ini和bin文件，从ini,bin文件中获取记录配置文件内容。
        /// </summary>
        /// <param name="FullName">文件的文件夹名称。</param>
        /// <returns>LR5000的配置内容。</returns>
        public List<LR5000Setting> ResolveIniAndBin(string FullName)
        {
            // This list is returned empty when no input file exists, and it collects one setting
            // for each row that parses without error.
            List<LR5000Setting> iniparam = new List<LR5000Setting>();
            //当文件不存在时，直接返回空列表。
            if (!File.Exists(FullName) && !File.Exists(FullName + PublicMethods.GetHrpExtension())) { return iniparam; }
            ModelName modelname = new ModelName();
            LR5000Setting initemp;
          
            string name = "";
            // After this branch, name is the path without the hrp extension and serves as the root
            // for the ini and bin paths, while FullName carries the extension and goes to
            // GetINIAndBINFullName.
            if(!PublicMethods.CheckIsHaveHrp2(FullName))
            {
                name = FullName;
                FullName += PublicMethods.GetHrpExtension();
            }
            else
            {
                // Lower-casing happens before the extension is removed, so the base name used for
                // the later paths is all lower case.
                name = FullName.ToLower().Replace(PublicMethods.GetHrpExtension(),"");
            }

            // Each row's "INI" value becomes the base file name of both the module ini file and
            // its daily bin files.
            DataTable dtable = operat.GetINIAndBINFullName(FullName);

            string inifullname = null;//文件的全路径．
            string binfullname = null;
            for (int i = 0; i < dtable.Rows.Count; i++)
            {
                #region 读取ini内容。
                try
                {
                    /* name value
                     * ini +[.ini]
                     * bin +[Y2009_11\D15_+[.bin]
                     */
                    inifullname =name + @"\SET\Module\" + dtable.Rows[i]["INI"] + ".ini";
                    if (File.Exists(inifullname))
                    {
                        FileStream file = new FileStream(inifullname, FileMode.Open, FileAccess.Read, FileShare.Read);
                        BinaryReader binfile = new BinaryReader(file, ConstClass.Shiftjis);
                        // The whole ini file is read into array. Every later offset, up to byte
                        // 517 in record mode 8, must fall inside it or BitConverter throws and the
                        // row is skipped by the catch below.
                        byte[] array = binfile.ReadBytes((int)file.Length);
                        binfile.Close();
                        file.Close();

                        // The start and stop times are 32-bit values at offsets 68 and 72, which
                        // PublicMethods converts to dates. They are read again further down to
                        // fill StartTime and StopTime.
                        uint starttime = System.BitConverter.ToUInt32(array, 68);
                        uint stoptime = System.BitConverter.ToUInt32(array, 72);

                        #region 读取bin文件。
                        // The loop runs days + 1 times, from j = 0 to days inclusive. For example,
                        // if GetDays gives 2, it tries the start date and the two days after it.
                        int days = PublicMethods.GetDays(starttime, stoptime);
                        for (int j = 0; j <= days; j++)
                        {//从开始时间算起，开始读取。只有发现一个文件和ini中记录的一样时才退出读取循环。
                            DateTime timestart = PublicMethods.ToDate(starttime);
                            // Only the calendar date counts for the folder and file name, so the
                            // time of day is dropped before the offset of j days is added.
                            DateTime time=timestart.Date;
                            timestart = time.AddDays(j);
                            // The path has the form name\Y<yyyy>_<MM>\D<dd>_<INI>.bin, with month
                            // and day as two digits.
                            binfullname =name + @"\Y" + timestart.ToString("yyyy", CultureInfo.InvariantCulture) + "_" + timestart.ToString("MM") + @"\D" + timestart.ToString("dd") + "_" + dtable.Rows[i]["INI"] + ".bin";
                            if (File.Exists(binfullname))
                            {
                                break;
                            }
                        }
                        // If no day matched, binfullname still holds the last path tried. Opening
                        // it then throws, and the catch below skips this row.
                        FileStream fileb = new FileStream(binfullname, FileMode.Open, FileAccess.Read, FileShare.Read);
                        BinaryReader binfileb = new BinaryReader(fileb, ConstClass.Shiftjis);
                        // Only the header is read. If the file is shorter than the header,
                        // ReadBytes returns fewer bytes and the read at offset 12 can throw.
                        byte[] arrayb = binfileb.ReadBytes(ConstClass.BIN_HEADER_LENGTH);
                        binfileb.Close();
                        fileb.Close();
                        #endregion

                        initemp = new LR5000Setting();

                        #region 赋予initemp值[1]
                        // The model name is 12 Shift-JIS bytes from offset 2, with trailing NUL
                        // padding trimmed. It selects the 3169 branch below.
                        initemp.ModelName = ConstClass.Shiftjis.GetString(array, 2, 12).Trim("\0".ToCharArray());
                        // The serial number is 12 ASCII characters from offset 14, converted to an
                        // int. Text that is not a number throws, and the catch below skips the
                        // row.
                        initemp.SerialNumber = Convert.ToInt32(Encoding.ASCII.GetString(array, 14, 12));
                        initemp.ModelComment = Daltedor.OperationRecorder.ConstClass.Shiftjis.GetString(array, 26, 42).Trim("\0".ToCharArray());
                        initemp.IntervalSec = System.BitConverter.ToInt32(arrayb, 12);
                        initemp.StartTime = Daltedor.OperationRecorder.PublicMethods.ToDate(System.BitConverter.ToUInt32(array, 68));
                        initemp.StopTime = Daltedor.OperationRecorder.PublicMethods.ToDate(System.BitConverter.ToUInt32(array, 72));
                        #endregion
                        #region 赋值initemp
                        ushort recordmode = System.BitConverter.ToUInt16(array, 76);
                        ushort channel = System.BitConverter.ToUInt16(array, 78);

                        // Model 3169 always fills only CH1 as clockwise, whatever the record mode
                        // and channel words say.
                        if (initemp.ModelName == "3169")
                        {
                            initemp.CH1.Enabled = true;
                            initemp.CH1.CHNumber = 1;
                            initemp.CH1.CHComment = ConstClass.Shiftjis.GetString(array, 124, 42).Trim("\0".ToCharArray());
                            initemp.CH1.UnitString = ConstClass.Shiftjis.GetString(array, 90, 22).Trim("\0".ToCharArray());
                            Int16 scale = System.BitConverter.ToInt16(array, 88);
                            string conv = Define.ConvExp2String((int)scale);
                            initemp.CH1.UnitString = conv + initemp.CH1.UnitString;
                            initemp.CH1.RecordMode = rm.GetString("Res_strClockwise");
                        }
                        else if (recordmode == 1 || recordmode == 4)
                        {
                            /// 第一个通道.
                            if (channel == 1)
                            {
                                // In record modes 1 and 4 only one channel is stored, at the CH1
                                // offsets (scale 88, unit 90, comment 124). A channel word of 1
                                // sends it to CH1, and any other value sends it to CH2.
                                initemp.CH1.Enabled = true;
                                initemp.CH1.CHNumber = 1;
                                initemp.CH1.CHComment = ConstClass.Shiftjis.GetString(array, 124, 42).Trim("\0".ToCharArray());
                                initemp.CH1.UnitString = ConstClass.Shiftjis.GetString(array, 90, 22).Trim("\0".ToCharArray());

                                Int16 scale = System.BitConverter.ToInt16(array, 88);
                                string conv = Define.ConvExp2String((int)scale);
                                initemp.CH1.UnitString = conv + initemp.CH1.UnitString;

                                // Mode 1 gives the clockwise label, and mode 4, the only other
                                // value that reaches here, gives statistics.
                                if (recordmode == 1)
                                {
                                    initemp.CH1.RecordMode = rm.GetString("Res_strClockwise");
                                }
                                else
                                {
                                    initemp.CH1.RecordMode = rm.GetString("Res_strStatistics");
                                }
                            }
                            /// 第二个通道.
                            else
                            {
                                // CH2 is filled from the same offsets as CH1 in the branch above,
                                // because the file holds only one channel block in this mode.
                                initemp.CH2.Enabled = true;
                                initemp.CH2.CHNumber = 2;
                                initemp.CH2.CHComment = ConstClass.Shiftjis.GetString(array, 124, 42).Trim("\0".ToCharArray());
                                initemp.CH2.UnitString = ConstClass.Shiftjis.GetString(array, 90, 22).Trim("\0".ToCharArray());

                                Int16 scale = System.BitConverter.ToInt16(array, 88);
                                string conv = Define.ConvExp2String((int)scale);
                                initemp.CH2.UnitString = conv + initemp.CH2.UnitString;

                                if (recordmode == 1)
                                {
                                    initemp.CH2.RecordMode = rm.GetString("Res_strClockwise");
                                }
                                else
                                {
                                    initemp.CH2.RecordMode = rm.GetString("Res_strStatistics");
                                }
                            }
                        }
                        /// 2CH (Normal mode clockwise)
                        else if (recordmode == 2)
                        {
                            /// 第一个通道
                            initemp.CH1.Enabled = true;
                            // Record mode 2 stores two channels, both clockwise, with CH1 at
                            // offsets 88/90/124.
                            initemp.CH1.CHNumber = 1;
                            initemp.CH1.CHComment = ConstClass.Shiftjis.GetString(array, 124, 42).Trim("\0".ToCharArray());
                            initemp.CH1.UnitString = ConstClass.Shiftjis.GetString(array, 90, 22).Trim("\0".ToCharArray());

                            Int16 scale = System.BitConverter.ToInt16(array, 88);
                            string conv = Define.ConvExp2String((int)scale);
                            initemp.CH1.UnitString = conv + initemp.CH1.UnitString;
                            initemp.CH1.RecordMode = rm.GetString("Res_strClockwise");

                            /// 第二个通道
                            initemp.CH2.Enabled = true;
                            // The second block sits 88 bytes after the first: scale 88 + 88 = 176,
                            // unit 90 + 88 = 178, comment 124 + 88 = 212.
                            initemp.CH2.CHNumber = 2;
                            initemp.CH2.CHComment = ConstClass.Shiftjis.GetString(array, 212, 42).Trim("\0".ToCharArray());
                            initemp.CH2.UnitString = ConstClass.Shiftjis.GetString(array, 178, 22).Trim("\0".ToCharArray());

                            scale = System.BitConverter.ToInt16(array, 176);
                            conv = Define.ConvExp2String((int)scale);
                            initemp.CH2.UnitString = conv + initemp.CH2.UnitString;
                            initemp.CH2.RecordMode = rm.GetString("Res_strClockwise");
                        }
                        /// 2CH (Normal mode Statistics)
                        else if (recordmode == 8)
                        {
                            /// 第一个通道
                            initemp.CH1.Enabled = true;
                            // Record mode 8 stores two channels, both statistics, with CH1 at the
                            // same offsets as in mode 2.
                            initemp.CH1.CHNumber = 1;
                            initemp.CH1.CHComment = ConstClass.Shiftjis.GetString(array, 124, 42).Trim("\0".ToCharArray());
                            initemp.CH1.UnitString = ConstClass.Shiftjis.GetString(array, 90, 22).Trim("\0".ToCharArray());

                            Int16 scale = System.BitConverter.ToInt16(array, 88);
                            string conv = Define.ConvExp2String((int)scale);
                            initemp.CH1.UnitString = conv + initemp.CH1.UnitString;
                            initemp.CH1.RecordMode = rm.GetString("Res_strStatistics");

                            /// 第二个通道
                            initemp.CH2.Enabled = true;
                            initemp.CH2.CHNumber = 2;
                            // Here the second block sits 352 bytes after the first: scale 88 + 352
                            // = 440, unit 442, comment 124 + 352 = 476.
                            initemp.CH2.CHComment = ConstClass.Shiftjis.GetString(array, 476, 42).Trim("\0".ToCharArray());
                            initemp.CH2.UnitString = ConstClass.Shiftjis.GetString(array, 442, 22).Trim("\0".ToCharArray());

                            scale = System.BitConverter.ToInt16(array, 440);
                            conv = Define.ConvExp2String((int)scale);
                            initemp.CH2.UnitString = conv + initemp.CH2.UnitString;
                            initemp.CH2.RecordMode = rm.GetString("Res_strStatistics");
                        }
                        #endregion
                        // With a record mode other than 1, 2, 4 or 8 on a model other than 3169,
                        // the setting is still added, with both channels disabled and numbered 0.
                        iniparam.Add(initemp);
                    }
                    else
                    {
                        // A row whose ini file is missing ends the whole call with null, so
                        // settings collected from earlier rows are not returned.
                        return null;
                    }
                }
                catch { }
                #endregion
            }

            // Rows that threw during reading are missing from this list, so its count can be lower
            // than the number of rows in the table.
            return iniparam;
        }
        #endregion
    }
}
