/*
 * Keeps a batch of device settings files in an LR5092_SET folder next to a chosen path, and turns
 * settings codes into display text. path() fixes the folder, collects up to SDCardSetCount
 * existing .set paths into the static saveName list and keeps that list sorted. CreatSETfile then
 * builds a model_NNN.set name for each settings entry and writes that entry's bytes, and
 * ReadSETFile loads the listed files back into arrSET. The lists, the folder and the FileSuccess
 * flag are static, so every instance shares them, and path() must run before CreatSETfile.
 */
using System;
using System.Collections.Generic;
using System.Text; 
using System.Resources;
using System.Reflection;
using System.Collections;
using LR5092;
using System.IO;
using Brilavel.LR5000.Comm.ClassLR5000Info;

namespace LR5092
{
    /// <summary>
    /// resoManger is created with every instance and loads its resource assembly by name, so
    /// constructing this class throws if that assembly cannot be loaded.
    /// </summary>
    public class LR5092SDCardSet
    {
        /// <summary>
        /// Full paths of the .set files found by path() and written by CreatSETfile; CreatSETfile
        /// scans them to choose the next number, and ReadSETFile opens them in list order.
        /// </summary>
        public static ArrayList saveName = new ArrayList();
        /// <summary>
        /// Byte contents of each non-empty file read by ReadSETFile, appended in saveName order;
        /// ReadSETFile does not clear it, so each call appends the files again.
        /// </summary>
        public static ArrayList arrSET = new ArrayList();
        /// <summary>
        /// Holds one element after path(): the LR5092_SET folder path, which CreatSETfile uses at
        /// index 0 to split file names and to build the first file name.
        /// </summary>
        public static ArrayList saveNamePath = new ArrayList();
        public static ArrayList LRSettingsList = new ArrayList();
        public static ArrayList setArray = new ArrayList();
        public static ArrayList LRSettingsXML = new ArrayList();
        /// <summary>
        /// Path last passed to path(); CreatSETfile derives the folder from it again, so while it
        /// is still empty LastIndexOf returns -1 and Substring throws.
        /// </summary>
        public static string _path = "";
        public void path(string path)
        {
            _path = path;
            int subStringCount = 0;
            string subSean;
            string addressString;//批量设置SD卡的文件夹

            // Keeps everything before the last "()" and appends the folder, e.g. C:\Data()x
            // becomes C:\Data\LR5092_SET; a path without "()" makes Substring throw
            // ArgumentOutOfRangeException.
            subSean = path.Substring(0, path.LastIndexOf("()"));
            subSean = subSean + "\\LR5092_SET";
            addressString = subSean;
            // Cleared first so that saveNamePath[0] is the current folder; saveName itself is not
            // cleared and keeps entries from earlier calls.
            saveNamePath.Clear();
            saveNamePath.Add(addressString);
            if (Directory.Exists(addressString))
            {
                DirectoryInfo di = new DirectoryInfo(addressString);//批量设置
                foreach (FileInfo fileInfos in di.GetFiles("*.set"))//批量设置设置的所有的文件添加到saveName 
                {
                    string pathFileName = addressString;
                    pathFileName += "\\";
                    pathFileName = pathFileName + fileInfos.Name;
                    // Collects at most SDCardSetCount (16) files per call; any further files in
                    // the folder are ignored.
                    if (subStringCount < PublicClass.SDCardSetCount)
                    {
                        saveName.Add(pathFileName);
                        // Sorting after each add keeps saveName in ascending name order, which the
                        // number scan in CreatSETfile walks through in one pass.
                        SortDate();
                        subStringCount++;
                    }
                    else { break; }
                }
            }          
        }
        /// <summary>
        /// 生成高级设置的设置信息
        /// </summary>
        /// <param name="LR5000Setting"></param>
        /// <param name="list"></param>
        public void CreatSETfile(List<LR5000Settings> LR5000Setting, ArrayList list)
        {
            string model = "";
            string strID = "";
            string data = "";
            string subData = "";
            string num = "001";
            string newPath = "";
            string sourcePath = "";
            // Same folder as in path(); _path must already hold a path containing "()".
            string strPath = _path.Substring(0, _path.LastIndexOf("()"));
            strPath += "\\LR5092_SET";
            string appPath = strPath;

            // CreateDirectory also makes any missing parent folders, so the FileStream below has a
            // folder to write into.
            if (!Directory.Exists(appPath))
            {
                Directory.CreateDirectory(appPath);
            }

            // Entry SDcardIndex of LR5000Setting is written with the byte array at the same index
            // of list, so list needs at least as many elements, each a byte[].
            for (int SDcardIndex = 0; SDcardIndex < LR5000Setting.Count; SDcardIndex++)
            {
                LR5000Settings m_LR5000Settings = new  LR5000Settings();
                m_LR5000Settings = LR5000Setting[SDcardIndex];
                // When files exist, the number is chosen from their names; when none exist, the
                // else branch falls back to number 001.
                if (saveName.Count > 0)
                {
                    // Only these nine kinds set model; any other ModuleKind keeps model from the
                    // previous entry, or the empty string for the first entry.
                    switch (m_LR5000Settings.ModuleKind)
                    {
                        case (int)LR500ModelKind.LR5001:
                            model = nameof(LR500ModelKind.LR5001);
                            break;
                        case (int)LR500ModelKind.LR5011:
                            model = nameof(LR500ModelKind.LR5011);
                            break;
                        case (int)LR500ModelKind.LR5021:
                            model = nameof(LR500ModelKind.LR5021);
                            break;
                        case (int)LR500ModelKind.LR5031:
                            model = nameof(LR500ModelKind.LR5031);
                            break;
                        case (int)LR500ModelKind.LR5041:
                            model = nameof(LR500ModelKind.LR5041);
                            break;
                        case (int)LR500ModelKind.LR5042:
                            model = nameof(LR500ModelKind.LR5042);
                            break;
                        case (int)LR500ModelKind.LR5043:
                            model = nameof(LR500ModelKind.LR5043);
                            break;
                        case (int)LR500ModelKind.LR5051:
                            model = nameof(LR500ModelKind.LR5051);
                            break;
                        case (int)LR500ModelKind.LR5061:
                            model = nameof(LR500ModelKind.LR5061);
                            break;
                    }
                    // The file name starts after the card's LR5092_SET folder and a separator.
                    int nameStart = saveNamePath[0].ToString().Length + 1;
                    // newPath is overwritten on every pass, so the last entry of saveName decides
                    // the name: its model part either matches, and num carries on from its current
                    // value, or differs, and num restarts at 001.
                    for (int i = 0; i < saveName.Count; i++)
                    {
                        string filename = saveName[i].ToString();

                        // strID plus data is the first nameStart characters, that is, the folder
                        // and its separator. subData is the next six characters, the length of
                        // each model name here, e.g. LR5001 from ...\LR5092_SET\LR5001_003.set. An
                        // entry with fewer than six characters after the folder makes Substring
                        // throw.
                        strID = filename.Substring(0, 3);
                        data = filename.Substring(3, nameStart - 3);
                        subData = filename.Substring(nameStart, 6);
                        // num is a three-digit string shared by all entries and files of this call
                        // and starts at 001; once it reaches 999, neither branch runs and newPath
                        // keeps its previous value.
                        if ((subData.CompareTo(model) == 0) && (Convert.ToInt32(num) < 999))
                        {
                            sourcePath = strID + data;
                            // The round trip through a number and PadLeft rewrites num as three
                            // digits, e.g. 7 becomes 007.
                            long im = Convert.ToInt64(num);
                            string jm = Convert.ToString(im);
                            num = jm.PadLeft(3, '0');
                            newPath = sourcePath + model + "_" + num + ".set";
                            
                            // Each exact match steps num up by one and rebuilds newPath; because
                            // saveName is sorted, existing _001 and _002 files lead to _003 within
                            // one pass.
                            for (int j = 0; j < saveName.Count; j++)
                            {
                                string fName = saveName[j].ToString();
                                if (newPath.CompareTo(fName) == 0)
                                {
                                    int im1 = Convert.ToUInt16(num) + 1;
                                    string jm1 = Convert.ToString(im1);
                                    num = jm1.PadLeft(3, '0');
                                    newPath = sourcePath + model + "_" + num + ".set";
                                }
                            }
                        }
                        else if (subData.CompareTo(model) != 0)
                        {
                            // A different model restarts numbering at 001 before the same stepping
                            // scan.
                            sourcePath = strID + data;
                            int im = 1;
                            string jm = Convert.ToString(im);
                            num = jm.PadLeft(3, '0');
                            newPath = sourcePath + model + "_" + num + ".set";
                          
                            for (int j = 0; j < saveName.Count; j++)
                            {
                                string fName = saveName[j].ToString();
                                if (newPath.CompareTo(fName) == 0)
                                {
                                    int im1 = Convert.ToUInt16(num) + 1;
                                    string jm1 = Convert.ToString(im1);
                                    num = jm1.PadLeft(3, '0');
                                    newPath = sourcePath + model + "_" + num + ".set";
                                }
                            }
                        }
                    }
                }
                else
                {
                    switch (m_LR5000Settings.ModuleKind)
                    {
                        case (int)LR500ModelKind.LR5001:
                            model = nameof(LR500ModelKind.LR5001);
                            break;
                        case (int)LR500ModelKind.LR5011:
                            model = nameof(LR500ModelKind.LR5011);
                            break;
                        case (int)LR500ModelKind.LR5021:
                            model = nameof(LR500ModelKind.LR5021);
                            break;
                        case (int)LR500ModelKind.LR5031:
                            model = nameof(LR500ModelKind.LR5031);
                            break;
                        case (int)LR500ModelKind.LR5041:
                            model = nameof(LR500ModelKind.LR5041);
                            break;
                        case (int)LR500ModelKind.LR5042:
                            model = nameof(LR500ModelKind.LR5042);
                            break;
                        case (int)LR500ModelKind.LR5043:
                            model = nameof(LR500ModelKind.LR5043);
                            break;
                        case (int)LR500ModelKind.LR5051:
                            model = nameof(LR500ModelKind.LR5051);
                            break;
                        case (int)LR500ModelKind.LR5061:
                            model = nameof(LR500ModelKind.LR5061);
                            break;
                    }
                    // With no files yet, the first name is the folder followed by \model_001.set.
                    sourcePath = saveNamePath[0].ToString();
                    string a = "1";
                    num = a.PadLeft(3, '0');
                    newPath = sourcePath + "\\" + model + "_" + num + ".set";
                }
                // An existing target is not overwritten: a message box appears, and this entry is
                // skipped without changing FileSuccess.
                if (File.Exists(newPath))
                {
                    System.Windows.Forms.MessageBox.Show("Create File");
                }
                else
                {
                    FileStream fs = null;
                    try
                    {
                        // FileMode.Create makes a new file, or empties an existing one, before the
                        // bytes are written.
                        fs = new FileStream(newPath, FileMode.Create, FileAccess.Write);
                        BinaryWriter bw = new BinaryWriter(fs);
                        bw.Write((Byte[])list[SDcardIndex]);
                        bw.Flush();
                        bw.Close();
                        fs.Close();
                        // Adding the new path lets later entries of this call step past it in the
                        // number scan.
                        saveName.Add(newPath);

                        // FileSuccess reflects only the last entry written; a later success
                        // overwrites an earlier failure.
                        FileSuccess = true;
                    }
                    catch (Exception exp)
                    {
                        // If the FileStream constructor threw, fs is null and Close throws, which
                        // the inner catch absorbs; the partly written file is then deleted so that
                        // no truncated .set file remains.
                        try
                        {
                            fs.Close();
                        }
                        catch
                        {
                            FileSuccess = false;
                        }
                        try
                        {
                            File.Delete(newPath);
                        }
                        catch
                        {
                            FileSuccess = false;
                        }
                        FileSuccess = false;
                    }
                }
            }
        }
        /// <summary>
        /// Writes only list[0] to FileName, replacing any existing contents, and reports through
        /// the same FileSuccess flag with the same cleanup as CreatSETfile.
        /// </summary>
        public void WriteFile(string FileName, ArrayList list)
        {
            FileStream fs = null;
            try
            {
                fs = new FileStream(FileName, FileMode.Create, FileAccess.Write);
                BinaryWriter bw = new BinaryWriter(fs);
                bw.Write((Byte[])list[0]);
                bw.Flush();
                bw.Close();
                fs.Close();
                FileSuccess = true;
            }
            catch (Exception exp)
            {
                try
                {
                    fs.Close();
                }
                catch
                {
                    FileSuccess = false;
                }
                try
                {
                    File.Delete(FileName);
                }
                catch
                {
                    FileSuccess = false;
                }
                FileSuccess = false;
            }
        }
        /// <summary>
        /// 根据SET文件名对天进行排序 
        /// </summary>
        private void SortDate()
        {
            // Exchange sort: each pair i<j is compared with culture-sensitive string comparison
            // and swapped when CompareTo returns 1. For example, LR5011_001.set moves behind
            // LR5001_002.set. The running time is quadratic in the list length.
            if (saveName.Count < 1)
            { return; }

            string strValue01;
            string strValue11;
            for (int i = 0; i < (saveName.Count - 1); i++)
            {
                for (int j = i + 1; j < saveName.Count; j++)
                {
                    strValue01 = Convert.ToString(saveName[i]);
                    strValue11 = Convert.ToString(saveName[j]);
                    if (strValue01.CompareTo(strValue11) == 1)
                    {
                        saveName[i] = strValue11;
                        saveName[j] = strValue01;
                    }
                }
            }
        }
        /// <summary>
        /// the class is read all SDCard SET file
        /// </summary>
        public void ReadSETFile()
        {
            // Reads every listed file completely into memory in saveName order, but stops at the
            // first path that no longer exists, so files after it are not read; open or read
            // errors are not caught and reach the caller.
            if (saveName.Count >= 0)
            {
                for (int sdCardIndex = 0; sdCardIndex <saveName.Count; sdCardIndex++)
                {
                    string FilePath = saveName[sdCardIndex].ToString();
                    if (File.Exists(FilePath))
                    {
                        FileStream RecordingFile = new FileStream(FilePath, FileMode.Open);
                        byte[] setBytes = new byte[RecordingFile.Length];
                        RecordingFile.Seek(0, SeekOrigin.Begin);
                        RecordingFile.Read(setBytes, 0, setBytes.Length);
                        RecordingFile.Close();

                        // Empty files are skipped, so arrSET can hold fewer items than saveName.
                        if (setBytes.Length != 0)
                        {
                            arrSET.Add(setBytes);
                        }
                    }
                    else
                    {
                        return;
                    }
                }
            }
        }

        /// <summary>
        /// SD卡批量设置
        /// </summary>
        public class SDCardSet
        {
            public static string MoubleKind;
        }
        /// <summary>
        /// SN
        /// </summary>
        public class USBIdentify
        {
            /// <summary>
            /// Windows device-change message and event codes: WM_DEVICECHANGE carries one of the
            /// DBT_ values as wParam, and DBT_DEVTYP_VOLUME marks a volume record.
            /// </summary>
            public const int WM_DEVICECHANGE = 0x219;
            public const int DBT_DEVICEARRIVAL = 0x8000;
            public const int DBT_CONFIGCHANGECANCELED = 0x0019;
            public const int DBT_CONFIGCHANGED = 0x0018;
            public const int DBT_CUSTOMEVENT = 0x8006;
            public const int DBT_DEVICEQUERYREMOVE = 0x8001;
            public const int DBT_DEVICEQUERYREMOVEFAILED = 0x8002;
            public const int DBT_DEVICEREMOVECOMPLETE = 0x8004;
            public const int DBT_DEVICEREMOVEPENDING = 0x8003;
            public const int DBT_DEVICETYPESPECIFIC = 0x8005;
            public const int DBT_DEVNODES_CHANGED = 0x0007;
            public const int DBT_QUERYCHANGECONFIG = 0x0017;
            public const int DBT_USERDEFINED = 0xFFFF;
            public const int DBT_DEVTYP_VOLUME = 0x00000002;
            /// <summary>
            /// Fields of the Windows volume broadcast record in their Windows order; bit n of
            /// dbcv_unitmask stands for drive letter A plus n, e.g. 0x8 for D.
            /// </summary>
            public struct DEV_BROADCAST_VOLUME
            {
                public int dbcv_size;
                public int dbcv_devicetype;
                public int dbcv_reserved;
                public int dbcv_unitmask;
            }

            /// <summary>
            /// 托管变量USBHID包含的SN串
            /// </summary>
            public static string ID = "";
            /// <summary>
            /// 托管变量USBHID格式化SN串
            /// </summary>
            public static string Value;
            /// <summary>
            ///  托管变量USBHID格式化SN数组
            /// </summary>
            public static string[] item;
        }
        #region 通用变量
        /// <summary>
        /// 指定语言资源管理器
        /// </summary>
        private ResourceManager resoManger = new ResourceManager("JalvoZa.Res_MiniMachine.Res_IMinitypeDataMeterSet", Assembly.Load("JalvoZa"));
        /// <summary>
        /// Shared result of the latest CreatSETfile or WriteFile write; it starts as true and stays
        /// true until a write fails.
        /// </summary>
        public static bool FileSuccess = true;
        #endregion
        #region 输出通讯间隔时间
        /// <summary>
        /// Maps an interval in seconds to its resource text. The key number follows the position in
        /// the list, not the value: 5 gives Res_recordSec3, and 60 gives Res_recordMin1. Values
        /// outside the list give an empty string, and a key missing from the resources gives null.
        /// </summary>
        public string IntervalSec(int IntervalSec)
        {
            string resultValue = "";
            switch (IntervalSec)
            {
                case 0:
                    resultValue = resoManger.GetString("Res_recordSec0");
                    break;
                case 1:
                    resultValue = resoManger.GetString("Res_recordSec1");
                    break;
                case 2:
                    resultValue = resoManger.GetString("Res_recordSec2");
                    break;
                case 5:
                    resultValue = resoManger.GetString("Res_recordSec3");
                    break;
                case 10:
                    resultValue = resoManger.GetString("Res_recordSec4");
                    break;
                case 15:
                    resultValue = resoManger.GetString("Res_recordSec5");
                    break;
                case 20:
                    resultValue = resoManger.GetString("Res_recordSec6");
                    break;
                case 30:
                    resultValue = resoManger.GetString("Res_recordSec7");
                    break;
                case 60:
                    resultValue = resoManger.GetString("Res_recordMin1");
                    break;
                case 120:
                    resultValue = resoManger.GetString("Res_recordMin2");
                    break;
                case 300:
                    resultValue = resoManger.GetString("Res_recordMin3");
                    break;
                case 600:
                    resultValue = resoManger.GetString("Res_recordMin4");
                    break;
                case 900:
                    resultValue = resoManger.GetString("Res_recordMin5");
                    break;
                case 1200:
                    resultValue = resoManger.GetString("Res_recordMin6");
                    break;
                case 1800:
                    resultValue = resoManger.GetString("Res_recordMin7");
                    break;
                case 3600:
                    resultValue = resoManger.GetString("Res_recordMin8");
                    break;
                case 86400:
                    resultValue = resoManger.GetString("Res_recordDay");
                    break;
            }
            return resultValue;
        }
        #endregion

        #region 记录开始方式
        /// <summary>
        /// Codes 0 to 2 map to keys numbered one higher, so 0 gives Res_recordStart1; other codes
        /// give an empty string.
        /// </summary>
        public string RecStartMethod(int StarMethod)
        {
            string resultValue = "";
            switch (StarMethod)
            {
                case 0:
                    resultValue = resoManger.GetString("Res_recordStart1");
                    break;
                case 1:
                    resultValue = resoManger.GetString("Res_recordStart2");
                    break;
                case 2:
                    resultValue = resoManger.GetString("Res_recordStart3");
                    break;
            }
            return resultValue;
        }
        #endregion

        #region 记录结束方式
        /// <summary>
        /// Codes 0 to 3 map to Res_recordStop1 to Res_recordStop4; other codes give an empty
        /// string.
        /// </summary>
        public string RecStopMethod(int StopMethod)
        {
            string resultValue = "";
            switch (StopMethod)
            {
                case 0:
                    resultValue = resoManger.GetString("Res_recordStop1");
                    break;
                case 1:
                    resultValue = resoManger.GetString("Res_recordStop2");
                    break;
                case 2:
                    resultValue = resoManger.GetString("Res_recordStop3");
                    break;
                case 3:
                    resultValue = resoManger.GetString("Res_recordStop4");
                    break;
            }
            return resultValue;
        }
        #endregion

        #region 量程前缀
        /// <summary>
        /// Turns a power-of-ten exponent, in steps of three, into its SI prefix, e.g. -3 gives m
        /// and 6 gives M; the table matches PublicClass.GetExpStr, and unlisted exponents give an
        /// empty string, the same as 0.
        /// </summary>
        public string LR5092Exp(int exp)
        {
            string item = "";
            switch (exp)
            {
                case -12:
                    item = "p";
                    break;
                case -9:
                    item = "n";
                    break;
                case -6:
                    item = "μ";
                    break;
                case -3:
                    item = "m";
                    break;
                case 0:
                    item = "";
                    break;
                case 3:
                    item = "k";
                    break;
                case 6:
                    item = "M";
                    break;
                case 9:
                    item = "G";
                    break;
                case 12:
                    item = "T";
                    break;
            }
            return item;
        }
        #endregion
    }
}
