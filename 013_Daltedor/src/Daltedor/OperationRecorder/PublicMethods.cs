/*
 * Static helpers for the recorder's project (.hrp2) files and its day-based BIN data folders.
 * Times are kept as unsigned seconds counted from 2000-01-01 00:00:00. ToDate and ToTime convert
 * between those seconds and DateTime, and the folder-name, day-count and gap-scan methods all
 * build on ToDate. GetFullPath turns text-box input into a full .hrp2 path or an error keyword.
 * GetOffBINDataFirstTime finds the matching record line in the project file and gets the data time
 * span through GetFirstAndLastTime. It then walks that span one day at a time, checking each day's
 * BIN file header.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Globalization;
using System.Windows.Forms;
using System.IO;
using System.Text.RegularExpressions;
using Brilavel.LR5000.Comm;

namespace Daltedor.OperationRecorder
{
    /// <summary>
    /// Holds no fields, so its methods need no setup and can be called in any order.
    /// </summary>
    public class PublicMethods
    {
        /// <summary>
        /// 转换成日期格式，秒数从2000年1月1号0点0分0秒开始加上输入的秒数
        /// </summary>
        /// <param name="Seconds">秒</param>
        /// <returns></returns>
        public static DateTime ToDate(uint Seconds)
        {
            // The epoch that every uint time in this class counts from. For example, 86400 seconds
            // gives 2000-01-02 00:00:00.
            DateTime d = new DateTime(2000, 1, 1, 0, 0, 0);
            try
            {
                d = d.AddSeconds(Seconds);
            }
            catch
            {
                // If AddSeconds throws, the result is DateTime.MinValue rather than an exception.
                d = DateTime.MinValue;
            }
            return d;
        }

        /// <summary>
        /// 转换成秒，从2000-1-1 00:00:00开始到当前时间的秒数
        /// </summary>
        /// <param name="d"></param>
        /// <returns>返回秒数</returns>
        public static uint ToTime(DateTime d)
        {
            try
            {
                DateTime zeroD = new DateTime(2000, 1, 1, 0, 0, 0);//从2000-1-1 00:00:00开始
                TimeSpan ts = d.Subtract(zeroD);//和当前时间相差多少

                // The cast drops the fractional part, so 2000-01-01 00:01:30.7 gives 90.
                return (uint)ts.TotalSeconds;
            }
            catch
            {
                return (uint)0;
            }
        }

        /// <summary>
        /// 返回hrp的后缀名，扩展名要区分大小写，小写
        /// </summary>
        /// <returns></returns>
        public static string GetHrpExtension()
        {
            return ".hrp2";
        }

        /// <summary>
        /// 获取一个输入文件的完整路径（文件夹+文件名+扩展名）,配合CheckFileName和CheckFolderName
        /// </summary>
        /// <param name="tb">返回值：
        /// NameNull:文件非法;DirError:路径非法；文件夹不存在;
        /// 文件路径(文件夹+文件名+扩展名)</param>
        /// <returns></returns>
        public static string GetFullPath(TextBox tb)
        {
            // The path is built in place. Prefixes are inserted at index 0, and the extension is
            // appended at the end.
            StringBuilder fullPath = new StringBuilder(tb.Text.Trim());
            // Blank or whitespace-only input returns an empty string. The other outcomes are
            // "NameNull", "NameError", "DirError" or the finished path.
            if (fullPath.ToString() == "") return "";
            int slashNum = fullPath.ToString().LastIndexOfAny(new char[] { '\\', '/' });
            string nameStr;
            if (slashNum < 0) nameStr = fullPath.ToString();
            else nameStr = fullPath.ToString().Substring(slashNum + 1);//没有斜杠
            // A name that starts with a dot is rejected as having no base name. An input ending in
            // a backslash leaves nameStr empty, and is rejected the same way.
            if (nameStr == "" || nameStr.Substring(0, 1) == ".") return "NameNull";
            // nameStr holds no slash, so CheckFileName finds no separator here and returns false,
            // and the checks below run on the bare name.
            if (!CheckFileName(nameStr))
            {
                char[] invalidPathChars = Path.GetInvalidFileNameChars();
                int k = 0;
                foreach (char c in nameStr)
                {
                    // A character that is invalid in a file name gives "NameError". This is the
                    // one place that keyword is returned.
                    if (Array.IndexOf(invalidPathChars, c) != -1) return "NameError";
                    if (c == '.') k++;
                }
                // The name must contain exactly one dot, so "rec" and "rec.a.hrp2" both give
                // "NameNull", while "rec.hrp2" passes.
                if (k != 1) return "NameNull";
            }
            // Input starting with a letter may begin with a drive root such as "D:\". If it does
            // not, it is treated as relative to the user's documents folder.
            if (char.IsLetter(fullPath[0]))
            {
                //路径是否有盘符
                string[] diskNames = 
                { "A:\\","B:\\","C:\\","D:\\","E:\\","F:\\","G:\\","H:\\","I:\\","J:\\","K:\\","L:\\",
                "M:\\","N:\\","O:\\","P:\\","Q:\\","R:\\","S:\\","T:\\","U:\\","V:\\","W:\\","X:\\","Y:\\","Z:\\"};
                DriveInfo[] diskCollects = DriveInfo.GetDrives();
                // Input of fewer than three characters cannot hold "X:\" plus a name, so it is
                // placed under the documents folder.
                if (fullPath.Length < 3)
                {
                    fullPath.Insert(0, Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\\");
                }
                else
                {
                    int diskIndex = -1;
                    // Only the first three characters, upper-cased, are matched, so
                    // "d:\data\rec.hrp2" is looked up as "D:\".
                    diskIndex = Array.IndexOf(diskNames, fullPath.ToString(0, 3).ToUpper());
                    if (diskIndex != -1)
                    {
                        bool isZero = true;
                        foreach (DriveInfo info in diskCollects)
                        {
                            if (info.Name.ToUpper().Equals(diskNames[diskIndex]))
                            {
                                // The drive has to exist, be ready and be a fixed disk. A
                                // removable, network or not-ready drive gives "DirError".
                                if (info.IsReady && (info.DriveType == DriveType.Fixed))
                                {
                                    isZero = false;
                                    break;
                                }
                            }
                        }
                        if (isZero)
                        {
                            return "DirError";
                        }
                    }
                    else
                    {
                        // A letter start that is not a drive root, such as "rec.hrp2", becomes
                        // "<Documents>\rec.hrp2".
                        fullPath.Insert(0, Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\\");
                    }
                }
            }
            // A full path of a system without drive letters ("/data/x.hrp2") is kept as it is.
            else if (fullPath[0] != Path.DirectorySeparatorChar || Path.DirectorySeparatorChar == '\\')
            {
                // Leading backslashes are counted and removed before the documents folder is
                // prefixed. For example, "\\rec.hrp2" becomes "<Documents>\rec.hrp2" with no
                // doubled separator.
                int h = 0;
                for (int i = 0; i < fullPath.Length; i++)
                {
                    if (fullPath[i] == '\\')
                    {
                        h++;
                        continue;
                    }
                    break;
                }
                fullPath.Remove(0, h);
                fullPath.Insert(0, Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\\");
            }
            // The extension is compared without regard to case. "rec.HRP2" is kept as it is, while
            // "rec.dat" becomes "rec.dat.hrp2".
            if (CheckIsHaveHrp2(fullPath.ToString()))
            {
                return fullPath.ToString();
            }
            else
            {
                return fullPath.Append(GetHrpExtension()).ToString();
            }
        }
        /// <summary>
        /// 检查文件名是否合法
        /// </summary>
        /// <param name="Paths">文件路径</param>
        /// <returns>是否捕获错误:文件名非法或者没有文件名</returns>
        public static bool CheckFileName(string Paths)
        {
            // Only the part after the last platform separator is checked. A string with no
            // separator is rejected outright.
            int SlashIndex = -1;
            SlashIndex = Paths.LastIndexOf(Path.DirectorySeparatorChar);
            if (SlashIndex == -1) return false;
            string name = Paths.Substring(SlashIndex + 1);
            char[] invalidPathChars = Path.GetInvalidFileNameChars();
            int k = 0;
            foreach (char c in name)
            {
                if (Array.IndexOf(invalidPathChars, c) != -1)
                {
                    return false;
                }
                if (c == '.') k++;
            }
            // The name part must hold exactly one dot, so "C:\a\b.c.hrp2" returns false.
            if (k != 1) return false;
            return true;
        }
        /// <summary>
        /// 检查文件夹是否合法
        /// </summary>
        /// <param name="Folders">文件路径</param>
        /// <returns>是否捕获错误:路径非法或者文件夹不存在</returns>
        public static bool CheckFolderName(string Folders)
        {
            int SlashIndex = -1;
            // Only the text before the last separator is checked, against the invalid path
            // characters. A leading separator leaves an empty folder part, which passes.
            SlashIndex = Folders.LastIndexOf(Path.DirectorySeparatorChar);
            if (SlashIndex == -1) return false;
            string name = Folders.Substring(0, SlashIndex);
            char[] invalidPathChars = Path.GetInvalidPathChars();
            foreach (char c in name)
            {
                if (Array.IndexOf(invalidPathChars, c) != -1)
                {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// 判读文件是否是hrp格式
        /// </summary>
        /// <param name="FullName">文件路径</param>
        /// <returns>true hrp格式，false 不是hrp格式</returns>
        public static bool CheckIsHaveHrp2(string FullName)
        {
            // Both sides are lower-cased, so ".HRP2" and ".hrp2" both count as the project format.
            if (Path.GetExtension(FullName).ToLower().Equals(GetHrpExtension().ToLower())) return true;
            return false;
        }

        /// <summary>
        /// 从右向左拷贝数据
        /// </summary>
        /// <param name="sourceArray">源数组</param>
        /// <param name="destinationArray">目的数组</param>
        /// <returns>成功还是失败</returns>
        public static bool CopyArrFromEnd(byte[] sourceArray, byte[] destinationArray)
        {
            // The source has to fit, or nothing is copied and false is returned.
            if (sourceArray.Length > destinationArray.Length)
            {
                return false;
            }
            try
            {
                // The source is right-aligned in the destination, and the leading destination
                // slots are left untouched. For example, source {1,2} into a 4-element array fills
                // indexes 2 and 3.
                for (int i = destinationArray.Length - 1, j = sourceArray.Length - 1; j >= 0; j--)
                {
                    destinationArray[i--] = sourceArray[j];
                }
                return true;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// 从右向左拷贝数据
        /// </summary>
        /// <param name="sourceArray">源数组</param>
        /// <param name="destinationArray">目的数组</param>
        /// <returns>成功还是失败</returns>
        public static bool CopyArrFromEnd(short[] sourceArray, short[] destinationArray)
        {
            if (sourceArray.Length > destinationArray.Length)
            {
                return false;
            }
            try
            {
                // The short[] overload does the same right-aligned copy: source {5,6,7} into a
                // 5-element array fills indexes 2 to 4.
                for (int i = destinationArray.Length - 1, j = sourceArray.Length - 1; j >= 0; j--)
                {
                    destinationArray[i--] = sourceArray[j];
                }
                return true;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// 获取BIN文件的相对目录
        /// </summary>
        /// <param name="StartTime">开始的秒数，时间加载工程文件hrp的FIrstDTTime</param>
        /// <returns>文件夹</returns>
        public static string GetBinFilePath(uint StartTime)
        {
            DateTime d = PublicMethods.ToDate(StartTime);
            // Seconds from 2000 become the month folder plus a day-file prefix ending in "_". For
            // example, 0 gives "Y2000_01\D01_".
            return "Y" + d.ToString("yyyy", CultureInfo.InvariantCulture) + "_" + d.ToString("MM") + "\\D" + d.ToString("dd") + "_";
        }
        /// <summary>
        /// 获取BIN文件的相对目录
        /// </summary>
        /// <param name="StartTime">开始的时间字符串形如2011/11/11 11:11:11的字符串</param>
        /// <returns>文件夹</returns>
        public static string GetBinFilePath(string StartTime)
        {
            // The text is parsed with the invariant culture, and unparseable text throws. Unlike
            // the uint overload, the result has no trailing "_": "2011/11/11 11:11:11" gives
            // "Y2011_11\D11".
            DateTime d = Convert.ToDateTime(StartTime, CultureInfo.InvariantCulture);
            return "Y" + d.ToString("yyyy", CultureInfo.InvariantCulture) + "_" + d.ToString("MM") + "\\D" + d.ToString("dd");
        }
        /// <summary>
        /// 获取一段时间所有的BIN文件的目录
        /// </summary>
        /// <param name="FirstDateTime">第一个时间</param>
        /// <param name="LastDateTime">第二个时间</param>
        /// <returns>返回的结果中包含首尾文件的文件夹,返回的结果时按照时间排序</returns>
        public static List<string> GetBinFilePath(uint FirstDateTime, uint LastDateTime)
        {
            List<string> LstDir = new List<string>();
            DateTime start = PublicMethods.ToDate(FirstDateTime);
            DateTime end = PublicMethods.ToDate(LastDateTime);
            int dayNum = 0;
            // An end before the start gives an empty list. Equal calendar days give one entry.
            if (end < start) return LstDir;
            // dayNum counts calendar days rather than elapsed hours. 2011-11-30 23:00 to
            // 2011-12-01 01:00 gives 1.
            while (start.Date.AddDays(dayNum) != end.Date)
            {
                dayNum++;
            }
            for (int i = 0; i <= dayNum; i++)
            {
                // Each entry starts with a backslash and ends with a day prefix. That example span
                // yields "\Y2011_11\D30_" and "\Y2011_12\D01_".
                LstDir.Add("\\Y" + start.AddDays(i).ToString("yyyy", CultureInfo.InvariantCulture) + "_"
                    + start.AddDays(i).Month.ToString().PadLeft(2, '0') + "\\D" + start.AddDays(i).Day.ToString().PadLeft(2, '0') + "_");
            }
            return LstDir;
        }
        /// <summary>
        /// 获取一段时间所有的BIN文件的文件夹目录
        /// </summary>
        /// <param name="FirstDateTime">第一个时间</param>
        /// <param name="LastDateTime">第二个时间</param>
        /// <returns>返回的结果中包含首尾文件的文件夹,返回的结果时按照时间排序</returns>
        public static List<string> GetBinFileFolder(uint FirstDateTime, uint LastDateTime)
        {
            List<string> LstDir = new List<string>();
            DateTime start = PublicMethods.ToDate(FirstDateTime);
            DateTime end = PublicMethods.ToDate(LastDateTime);
            int dayNum = 0;
            if (end < start) return LstDir;
            while (start.Date.AddDays(dayNum) != end.Date)
            {
                dayNum++;
            }
            for (int i = 0; i <= dayNum; i++)
            {
                // Only the month folder is produced, with one entry per day. Three days in the
                // same month give three identical "\Y2011_11\" entries.
                LstDir.Add("\\Y" + start.AddDays(i).ToString("yyyy", CultureInfo.InvariantCulture) + "_"
                    + start.AddDays(i).Month.ToString().PadLeft(2, '0') + "\\");
            }

            return LstDir;
        }
        /// <summary>
        /// 获取几天的时间差（两个时间中的天数差）
        /// </summary>
        /// <param name="FirstDateTime">开始时间</param>
        /// <param name="LastDateTime">结束时间</param>
        /// <returns></returns>
        public static int GetDays(uint FirstDateTime, uint LastDateTime)
        {
            DateTime start = PublicMethods.ToDate(FirstDateTime);
            DateTime end = PublicMethods.ToDate(LastDateTime);
            int dayNum = 0;
            if (end < start) return 0;
            // This gives the same calendar-day count as the path methods: 0 for the same day or an
            // end before the start, and 1 for 23:00 to 01:00 the next day.
            while (start.Date.AddDays(dayNum) != end.Date)
            {
                dayNum++;
            }
            return dayNum;
        }
        /// <summary>
        /// 获取通信通道总数
        /// </summary>
        /// <param name="lrsettings">设备设置信息</param>
        /// <returns></returns>
        public static ushort GetCHCount(ClassLR5000Info.LR5000Settings lrsettings)
        {
            ushort m_CHCount = 0;
            // Each of the two channels counts as one when enabled.
            if (lrsettings.CH1.Enabled) m_CHCount++;
            if (lrsettings.CH2.Enabled) m_CHCount++;
            // Any mode other than Single multiplies the count by 4, so two enabled channels give
            // 8.
            if (lrsettings.RecMode != ClassLR5000Info.RecordingMode.Single) m_CHCount *= 4;
            return m_CHCount;
        }
        /// <summary>
        /// 备份工程文件
        /// </summary>
        /// <param name="HrpFileName"></param>
        /// <returns></returns>
        public static bool BackupHrpFile(string HrpFileName)
        {
            try
            {
                if (File.Exists(HrpFileName))
                {
                    // The backup goes into a folder named after the file without its extension.
                    // For example, "C:\p\rec.hrp2" is copied to "C:\p\rec\rec.hrp2".
                    string dirPath = HrpFileName.Substring(0, HrpFileName.LastIndexOf('.'));
                    string newName = dirPath + "\\" + HrpFileName.Substring(HrpFileName.LastIndexOfAny(new char[] { '\\', '/' }) + 1);
                    // Any existing backup is overwritten. If that folder does not exist, File.Copy
                    // throws, and the catch turns this into false.
                    File.Copy(HrpFileName, newName, true);
                    return true;
                }
                return false;
            }
            catch
            {
                return false;
            }
        }
        /// <summary>
        /// 比较开始时间和测量开始时间，如果测量开始时间大于开始时间，返回开始时间，反之返回测量开始时间
        /// </summary>
        /// <param name="FirstTime">开始时间</param>
        /// <param name="StartTime">测量开始时间</param>
        /// <param name="IntervalSec">时间间隔</param>
        /// <returns></returns>
        public static uint GetFirstTime(uint FirstTime, uint StartTime, int IntervalSec)
        {
            // A measurement start later than FirstTime keeps FirstTime. An earlier start is
            // rounded up to the next multiple of IntervalSec.
            if (StartTime > FirstTime)
                return FirstTime;
            else if (StartTime == FirstTime)
                return StartTime;
            else
            {
                // IntervalSec must be nonzero. Start 95, First 100 and interval 10 step up to 100.
                while (StartTime % IntervalSec != 0)
                {
                    StartTime = StartTime + 1;
                }
                return StartTime;
            }
        }
        /// <summary>
        /// 获取从设备获取的数据的计算出来的开始时间
        /// </summary>
        /// <param name="lr5000settings">设备参数datamodel</param>
        /// <param name="inforecbase">保存record命令的信息</param>
        /// <param name="RecData">接收的数据包</param>
        public static void GetFirstTime(ClassLR5000Info.LR5000Settings lr5000settings, ClassLR5000Info.InfoRecBase inforecbase, List<ClassLR5000Info.ClassRecvedRecordData> RecData)
        {
            uint byteNum = 0;
            // The bytes of all received packets are totalled, and dividing by MeasItemCount turns
            // that total into a sample count.
            for (int i = 0; i < RecData.Count; i++) byteNum += (uint)RecData[i].RecordData.Length;
            // The first sample lies (samples - 1) intervals before LastDataTime. For example, 120
            // bytes with 4 items gives 30 samples, so at interval 10 and last time 1000 the first
            // time is 710.
            inforecbase.FirstDataTime = (uint)(inforecbase.LastDataTime - ((byteNum / lr5000settings.MeasItemCount - 1) * lr5000settings.IntervalSec));
        }
        /// <summary>
        /// 调整时间
        /// </summary>
        /// <param name="FDateTime">开始时间</param>
        /// <param name="LDateTime">结束时间</param>
        /// <param name="IntervalSec">时间间隔</param>
        public static void ChangeTime(ref uint FDateTime, ref uint LDateTime, int IntervalSec)
        {
            // The start is rounded up and the end rounded down to multiples of IntervalSec, which
            // must be nonzero. 1003 and 1097 at interval 10 become 1010 and 1090.
            while (FDateTime % IntervalSec != 0)
            {
                FDateTime = FDateTime + 1;
            }
            while (LDateTime % IntervalSec != 0)
            {
                LDateTime = LDateTime - 1;
            }
        }
        /// <summary>
        /// 获取ini文件的字节数据
        /// </summary>
        /// <param name="FilePath">文件路径</param>
        /// <returns>返回一个byte数组</returns>
        public static byte[] GetBuf(string FilePath)
        {
            //判断文件是否存在
            if (!System.IO.File.Exists(FilePath)) return null;
            //打开指定文件文件
            System.IO.FileStream fs = new System.IO.FileStream(FilePath, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read);
            // The encoding passed here affects only character reads. Read copies raw bytes, so buf
            // holds the file exactly.
            System.IO.BinaryReader br = new System.IO.BinaryReader(fs, ConstClass.Shiftjis);
            byte[] buf = new byte[fs.Length];

            // A missing file gives null. Otherwise the whole file is read into one buffer the size
            // of the stream.
            br.Read(buf, 0, (int)fs.Length);
            br.Close();
            fs.Close();
            return buf;
        }
        /// <summary>
        /// 获取一个工程文件第一条record命令的FirstDataTime和LastDataTime
        /// </summary>
        /// <param name="FirstTime">输出参数，FirstDataTime</param>
        /// <param name="LastTime">输出参数，LastDataTime</param>
        /// <param name="SerialNumber">LR5000的出厂序列号</param>
        /// <param name="RecID">工程文件的RecID</param>
        /// <param name="StartTime">工程文件的record命令记录中的start time</param>
        public static void GetFirstAndLastTime(out uint FirstTime, out uint LastTime, string SerialNumber, string RecID, DateTime StartTime)
        {
            string SaveFilePath = "";
            string fileFullPath = "";
            FirstTime = 0;
            LastTime = 0;
            // The save path comes from the ini store. Both outputs stay 0 if it is empty or if any
            // later lookup fails.
            SaveFilePath = ReadOrWriteIniFile.ReadWriteIniFile.GetLastSavePath(SerialNumber, RecID);
            string FileName = SaveFilePath + PublicMethods.GetHrpExtension();
            if (SaveFilePath == null || SaveFilePath == "")
                return;
            if (System.IO.File.Exists(FileName))
            {
                string[] Strs = System.IO.File.ReadAllLines(FileName, ConstClass.Shiftjis);
                string[] ss = null;
                foreach (string temp in Strs)
                {
                    ss = null;
                    // This matches double-quoted segments. When a line has exactly one, that
                    // segment is removed, quotes included, so commas inside it do not split
                    // fields.
                    Regex r = new Regex(@"[""][^""]*[""]");
                    MatchCollection ms = r.Matches(temp);
                    if (ms.Count == 1)
                    {
                        ss = temp.Replace(ms[0].Value, "").Split(',');
                    }
                    else
                    {
                        ss = temp.Split(',');
                    }
                    // A record line has seven fields: serial at 0, RecID at 5 and start time at 6.
                    // Because && short-circuits, field 6 is parsed only after the first two match,
                    // and unparseable text there throws.
                    if (ss != null && ss.Length == 7 && SerialNumber.Equals(ss[0].Trim()) && RecID.Equals(ss[5].Trim()) && StartTime == Convert.ToDateTime(ss[6].Trim()))
                    {
                        // Field 1 is padded to three digits for the module file name, so "7"
                        // becomes "007".
                        fileFullPath = ss[1].PadLeft(3, '0');
                        break;
                    }
                }
                if (fileFullPath != "")
                {
                    string inifilepath = SaveFilePath + "\\SET\\Module\\" + SerialNumber + "_" + fileFullPath + ".ini";
                    byte[] byVal = PublicMethods.GetBuf(inifilepath);
                    if (byVal != null && byVal.Length != 0)
                    {
                        // The ini holds the first and last data times as 32-bit values at fixed
                        // offsets 68 and 72, counted in seconds from 2000.
                        FirstTime = BitConverter.ToUInt32(byVal, 68);
                        LastTime = BitConverter.ToUInt32(byVal, 72);
                    }
                }
            }
        }
        /// <summary>
        /// 获取通道的可以找到的无数据区bin目录从开始时间到结束时间的集合
        /// </summary>
        /// <param name="SerialNumber">LR5000的出厂序列号</param>
        /// <param name="RecID">工程文件的RecID</param>
        /// <param name="DTStartTime">工程文件的record命令记录中的start time</param>
        /// <returns>返回不缺数据的bin文件的dir(FirstTime)</returns>
        public static List<uint> GetOffBINDataFirstTime(string SerialNumber, string RecID, DateTime DTStartTime)
        {
            // Every failure path returns a list holding the single value 0 instead of an empty
            // list.
            List<uint> lstIndexs = new List<uint>();
            string fileFullPath = "";
            uint FirstTime = 0;
            uint LastTime = 0;
            uint StartTime = 0;
            string SaveFilePath = "";
            int SaveRatio = 0;
            SaveFilePath = ReadOrWriteIniFile.ReadWriteIniFile.GetLastSavePath(SerialNumber, RecID);
            string FileName = SaveFilePath + PublicMethods.GetHrpExtension();
            if (FileName == null || FileName == "")
            {
                lstIndexs.Add(0);
                return lstIndexs;
            }
            if (System.IO.File.Exists(FileName))
            {
                string[] Strs = System.IO.File.ReadAllLines(FileName, ConstClass.Shiftjis);
                string[] ss = null;
                foreach (string temp in Strs)
                {
                    ss = null;
                    Regex r = new Regex(@"[""][^""]*[""]");
                    MatchCollection ms = r.Matches(temp);
                    if (ms.Count == 1)
                    {
                        ss = temp.Replace(ms[0].Value, "").Split(',');
                    }
                    else
                    {
                        ss = temp.Split(',');
                    }
                    if (ss != null && ss.Length == 7 && SerialNumber.Equals(ss[0].Trim()) && RecID.Equals(ss[5].Trim()) && DTStartTime == Convert.ToDateTime(ss[6].Trim()))
                    {
                        fileFullPath = ss[1].PadLeft(3, '0');
                        // SaveRatio from field 3 is used here only to reject a record whose value
                        // is 0.
                        SaveRatio = Convert.ToInt32(ss[3]);
                        break;
                    }
                }
            }
            else
            {
                lstIndexs.Add(0);
                return lstIndexs;
            }
            if (fileFullPath == "" || SaveRatio == 0)
            {
                lstIndexs.Add(0);
                return lstIndexs;
            }
            StartTime = ToTime(DTStartTime);
            // This re-reads the same project file to get the module ini's time span. If either
            // time is 0, the result is just {0}.
            GetFirstAndLastTime(out FirstTime, out LastTime, SerialNumber, RecID, DTStartTime);

            if (FirstTime != 0 && LastTime != 0)
            {
                // One BIN file is expected per calendar day from FirstTime to LastTime, inclusive.
                int daynum = GetDays(FirstTime, LastTime);
                for (int i = 0; i <= daynum; i++)
                {
                    // Days step forward from FirstTime in steps of exactly 86400 seconds, matching
                    // daynum, which is counted from FirstTime to LastTime.
                    uint t = (uint)(FirstTime + i * ConstClass.C_OneDaySec);
                    DateTime dt = ToDate(t);
                    // The path combines the month folder, the day prefix, the serial number and
                    // the padded module number: "...\Y2011_11\D11_<serial>_007.bin".
                    string binFileName = SaveFilePath + "\\Y" + dt.ToString("yyyy", CultureInfo.InvariantCulture) + "_" + dt.ToString("MM") + "\\D" + dt.ToString("dd") + "_" + SerialNumber + "_" + fileFullPath + ".bin";
                    if (System.IO.File.Exists(binFileName))
                    {
                        byte[] binVal = System.IO.File.ReadAllBytes(binFileName);
                        // The header holds the first time, last time, ratio and stored count as
                        // 32-bit values at offsets 4, 8, 12 and 16.
                        uint ft = BitConverter.ToUInt32(binVal, 4);
                        uint lt = BitConverter.ToUInt32(binVal, 8);
                        int Ratio = BitConverter.ToInt32(binVal, 12);
                        int num = BitConverter.ToInt32(binVal, 16);
                        // The expected count is (lt - ft) / Ratio + 1. For example, ft 0, lt 3590
                        // and Ratio 10 expect 360, so a stored 350 adds ft to the list.
                        int Daynum = (int)((lt - ft) / Ratio + 1);
                        if (Daynum != num)
                        {
                            lstIndexs.Add(ft);
                        }
                    }
                    else
                    {
                        // A day with no BIN file is listed by the seconds value that was stepped
                        // to for that day.
                        lstIndexs.Add(t);
                    }
                }
            }
            else
            {
                lstIndexs.Add(0);
            }
            return lstIndexs;
        }
    }
}
