/*
 * Saves and restores the read and save settings of each device in Windows INI files through the
 * kernel32 profile functions. Each write method makes sure the target folder exists and checks
 * that the file can be opened. It then writes a FileInfo section and a ReadMethod section, and
 * some methods also write one section named after the record ID. The read methods copy the
 * ReadMethod keys back into static settings structures that the rest of the program shares, and
 * three lookup helpers return stored file names from REC_<serial>.ini under the local application
 * data folder. A read method needs a file that a matching write method has already filled, because
 * the naming options are parsed as integers.
 */
using System;
using System.Text;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.IO;
using ReadOrWriteIniFile;
using System.Globalization;

using Daltedor;
using static Daltedor.AutoRead;

using Brilavel.LR5000.Lib;
using Brilavel.LR5000.Comm;


using DataCollectorReadDataStructFile;
using DataStructFile;
using MinitypeDataMeterReadDataStructFile;
using SDCardReadDataAndISeeDataWndStructFile;

namespace ReadOrWriteIniFile
{
    /// <summary>
    /// Every member except DelegateFileExists is static, and the class has no fields, so all state
    /// lives in the INI files and in the static settings structures that the methods read or fill.
    /// </summary>
    class ReadWriteIniFile
    {
        /// <summary>
        /// Creates the file, the section and the key when they are missing, and replaces the value
        /// of a key that already exists. Keys not named in a call keep their old values, which the
        /// seeding logic below depends on.
        /// </summary>
        [DllImport("kernel32")]
        private static extern long WritePrivateProfileString(string caput, string key, string val, string filePath);
        /// <summary>
        /// Copies the value into retVal, keeping at most size minus one characters, and copies def
        /// when the file, section or key is missing. Every call in this class passes an empty def,
        /// so a missing key reads back as an empty string.
        /// </summary>
        [DllImport("kernel32")]
        private static extern int GetPrivateProfileString(string caput, string key, string def, StringBuilder retVal, int size, string filePath);

        /// <summary>
        /// Looks up recordID in the InfoByRecordID section of REC_&lt;serialNumber&gt;.ini. It
        /// returns the text after the first comma only when the first 19 characters of the value
        /// match startYYYYMMDDHHMMSS, and every other outcome returns an empty string.
        /// </summary>
        public string DelegateFileExists(string serialNumber, string recordID, string startYYYYMMDDHHMMSS)
        {
            // LocalUserAppDataPath ends with a folder named after the product version.
            string useLocalFileFolderPathString = Application.LocalUserAppDataPath;
            // Cutting at the last separator drops the version folder, so the same settings folder
            // is used whatever the version. Example: ...\A\B\1.0 becomes ...\A\B.
            string prevFolderPath = useLocalFileFolderPathString.Substring(0, useLocalFileFolderPathString.LastIndexOf(Path.DirectorySeparatorChar));
            prevFolderPath += "\\LR5000Setings";
            // The INI path is <prefix>\LR5000Setings\Module\LR5000\REC_<serial>.ini, and the three
            // lookup methods below build it the same way. A change to these folder names has to be
            // made in all four places or they will read different files.
            string iniFolderPathString = prevFolderPath + "\\Module\\LR5000";
            string iniFileName = "REC_" + serialNumber + ".ini";
            // A missing file returns an empty string without calling the profile API.
            if (System.IO.File.Exists(iniFolderPathString + "\\" + iniFileName))
            {
                System.Text.StringBuilder temp = new System.Text.StringBuilder(1024);
                // The 1024-character buffer holds at most 1023 characters of the value.
                GetPrivateProfileString("InfoByRecordID", recordID, "", temp, 1024, iniFolderPathString + "\\" + iniFileName);

                // A missing key and a key with an empty value both come back empty through the def
                // argument, so both cases end here.
                if (temp.ToString().Length == 0)
                {
                    return "";
                }
                else
                {
                    // 19 is the length of a timestamp in the yyyy/MM/dd HH:mm:ss form that the
                    // writers below use for StartTime. The != comparison is exact and ordinal, so
                    // the caller must pass the start time in that same form.
                    if (temp.ToString().Substring(0, 19) != startYYYYMMDDHHMMSS)
                    {
                        return "";
                    }
                    else
                    {
                        // When the value has no comma, IndexOf returns -1 and the start index
                        // becomes 0, so the whole value is returned. Example: a value of
                        // <19-character timestamp>,D:\out\a.csv yields D:\out\a.csv.
                        return temp.ToString().Substring(temp.ToString().IndexOf(",") + 1);
                    }
                }
            }
            else
            {
                return "";
            }
        }

        /// <summary>
        /// 获取写入过的REC文件的转换后存储的路径（LR5000）
        /// </summary>
        /// <param name="serialNumber">机器号</param>
        /// <returns>写入过的REC文件的转换后存储的路径</returns>
        public static string GetLastSavePathForEquipment(string serialNumber)
        {
            // Returns FileInfo/Last FileName from the LR5000 REC_<serial>.ini. It returns an empty
            // string when the folder, the file or the key is missing.
            string foldPath = "";
            string useLocalFileFolderPathString = Application.LocalUserAppDataPath;
            string prevFolderPath = useLocalFileFolderPathString.Substring(0, useLocalFileFolderPathString.LastIndexOf(Path.DirectorySeparatorChar));
            prevFolderPath += "\\LR5000Setings";
            string iniFolderPathString = prevFolderPath + "\\Module\\LR5000";
            string iniFileName = "REC_" + serialNumber + ".ini";
            // When the module folder is missing, no REC file can exist under it, so the method
            // returns before building the file path.
            if (!Directory.Exists(iniFolderPathString))
            {
                return "";
            }
            string filepath = iniFolderPathString + "\\" + iniFileName;
            if (File.Exists(filepath))
            {
                StringBuilder lastFileName = new StringBuilder(1024);
                // Every write method in this class updates Last FileName, so this returns the
                // newest value, whichever writer last touched the file.
                GetPrivateProfileString("FileInfo", "Last FileName", "", lastFileName, 1024, filepath);
                foldPath = lastFileName.ToString();
            }
            else
            {
                return "";
            }
            return foldPath;
        }

        /// <summary>
        /// 获取写入过的REC文件的转换后存储的路径(LR5092)
        /// </summary>
        /// <param name="serialNumber">机器号</param>
        /// <returns>写入过的REC文件的转换后存储的路径</returns>
        public static string GetLastSavePathForLR5092(string serialNumber)
        {
            // Performs the same lookup as GetLastSavePathForEquipment. Only the module folder
            // differs, so the LR5092 and LR5000 families keep separate REC files even when their
            // serial numbers are equal.
            string foldPath = "";
            string useLocalFileFolderPathString = Application.LocalUserAppDataPath;
            string prevFolderPath = useLocalFileFolderPathString.Substring(0, useLocalFileFolderPathString.LastIndexOf(Path.DirectorySeparatorChar));
            prevFolderPath += "\\LR5000Setings";
            // This folder name must match the folder where the LR5092 REC files are written, or
            // this method will always return an empty string.
            string iniFolderPathString = prevFolderPath + "\\Module\\LR5092";
            string iniFileName = "REC_" + serialNumber + ".ini";
            if (!Directory.Exists(iniFolderPathString))
            {
                return "";
            }
            string filepath = iniFolderPathString + "\\" + iniFileName;
            if (File.Exists(filepath))
            {
                StringBuilder lastFileName = new StringBuilder(1024);
                GetPrivateProfileString("FileInfo", "Last FileName", "", lastFileName, 1024, filepath);
                foldPath = lastFileName.ToString();
            }
            else
            {
                return "";
            }
            return foldPath;
        }

        /// <summary>
        /// 获取写入过的REC文件的转换后存储的路径
        /// </summary>
        /// <param name="serialNumber">机器号</param>
        /// <returns>写入过的REC文件的转换后存储的路径</returns>
        public static string GetLastSavePath(string serialNumber, string recID)
        {
            // Unlike the two methods above, this reads the record section named by recID instead
            // of FileInfo. It therefore returns the file saved for that particular record, not the
            // most recent one.
            string foldPath = "";
            string useLocalFileFolderPathString = Application.LocalUserAppDataPath;
            string prevFolderPath = useLocalFileFolderPathString.Substring(0, useLocalFileFolderPathString.LastIndexOf(Path.DirectorySeparatorChar));
            prevFolderPath += "\\LR5000Setings";
            string iniFolderPathString = prevFolderPath + "\\Module\\LR5000";
            string iniFileName = "REC_" + serialNumber + ".ini";
            if (!Directory.Exists(iniFolderPathString))
            {
                return "";
            }
            string filepath = iniFolderPathString + "\\" + iniFileName;
            if (File.Exists(filepath))
            {
                StringBuilder lastFileName = new StringBuilder(1024);
                // The record sections are filled by writers that take a record ID. For example,
                // WriteRECFileForAutoRead writes [<recordID>] FileName=<lastName>. An unknown
                // recID reads back as an empty string.
                GetPrivateProfileString(recID, "FileName", "", lastFileName, 1024, filepath);
                foldPath = lastFileName.ToString();
            }
            else
            {
                return "";
            }
            return foldPath;
        }

        #region ReadWriteDataCollectorRecFile 数据采集器读取中的使用到的REC文件的处理
        /// <summary>
        /// 把最后读取的文件数据写入到ini文件中
        /// </summary>
        /// <param name="fullPathName">要写入的文件</param>
        /// <param name="fileStruct">已记录设备的保存状态和最后读取的文件信息</param>
        /// <returns>写入结果</returns>
        public static bool WriteRECFileForDataCollector(string fullPathName, DataCollectorReadDataStructFile.DataCollectorReadDataStruct.DataCollectorReadMinitypeDataMeterREC fileStruct)
        {
            //判断文件所在的文件夹是否存在，不存在则创建
            if (!Directory.Exists(Path.GetDirectoryName(fullPathName)))
            {
                // The folder is created before any profile call so that the INI file can be
                // created inside it. fullPathName must contain a directory part, because
                // Path.GetDirectoryName returns an empty string for a bare file name.
                Directory.CreateDirectory(Path.GetDirectoryName(fullPathName));
            }
            //判断文件写入时是否可用，如果可用，则进行写入，否则终止写入
            if (File.Exists(fullPathName))//文件存在。则进行权限检查
            {
                try
                {
                    // Opening for read with FileShare.Read fails when another handle holds the
                    // file open for writing, or when the file can't be read. That failure makes
                    // the method return false before any key is written. The stream is closed at
                    // once so the profile API can then open the file itself.
                    FileStream f = new FileStream(fullPathName, FileMode.Open, FileAccess.Read, FileShare.Read);
                    f.Close();
                }
                catch
                {
                    return false;
                }
            }
            //写入文件总体信息
            WritePrivateProfileString("FileInfo", "Version", "100", fullPathName);
            // Version is always 100. Last Update uses DateTime.Now.ToString(), so its format
            // follows the current culture, unlike the invariant yyyy/MM/dd HH:mm:ss used by the
            // Minitype and auto-read writers.
            WritePrivateProfileString("FileInfo", "Last Update", System.DateTime.Now.ToString(), fullPathName);
            WritePrivateProfileString("FileInfo", "SerialNumber", fileStruct.m_strSerialNumber, fullPathName);
            // The same m_strLastRecordID value also names the record section written at the end,
            // so the FileInfo pointer and that section always refer to the same record.
            WritePrivateProfileString("FileInfo", "Last RecordID", fileStruct.m_strLastRecordID, fullPathName);
            WritePrivateProfileString("FileInfo", "Last FileName", fileStruct.m_strLastFileName, fullPathName);
            //写入通过选项设置的读取文件的保存设置
            if (fileStruct.m_bByOptions)
            {
                // Flags are stored as the literals True and False. The read methods treat only an
                // exact, case-sensitive True as true.
                WritePrivateProfileString("ReadMethod", "ByOptions", "True", fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "ByOptions", "False", fullPathName);
            }
            //写入管理测量设置的读取文件的保存设置
            if (fileStruct.m_bByName)
            {
                WritePrivateProfileString("ReadMethod", "ByName", "True", fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "ByName", "False", fullPathName);
            }
            if (fileStruct.m_bByNaming)
            {
                // When ByNaming is set, all three naming options and the save folder are
                // overwritten with the values in fileStruct.
                WritePrivateProfileString("ReadMethod", "ByNaming", "True", fullPathName);
                WritePrivateProfileString("ReadMethod", "NamingOption1", fileStruct.m_strNamingOption1, fullPathName);
                WritePrivateProfileString("ReadMethod", "NamingOption2", fileStruct.m_strNamingOption2, fullPathName);
                WritePrivateProfileString("ReadMethod", "NamingOption3", fileStruct.m_strNamingOption3, fullPathName);
                WritePrivateProfileString("ReadMethod", "SaveFolder", fileStruct.m_strSaveFolder, fullPathName);
            }
            else
            {
                // When ByNaming is off, the naming values already in the file are kept.
                WritePrivateProfileString("ReadMethod", "ByNaming", "False", fullPathName);
                StringBuilder temp = new StringBuilder(255);
                // Only emptiness is tested here, so a save folder longer than 254 characters being
                // cut by the 255-character buffer does not change the outcome.
                GetPrivateProfileString("ReadMethod", "SaveFolder", "", temp, 255, fullPathName);
                // The defaults are seeded only when SaveFolder is missing, which is the case for a
                // new file. Example: a new file gets NamingOption1=6, NamingOption2=6,
                // NamingOption3=5 and the global paper file path as SaveFolder. This gives the
                // later Convert.ToInt32 reads parseable integers.
                if (temp.ToString().Length == 0)
                {
                    WritePrivateProfileString("ReadMethod", "NamingOption1", "6", fullPathName);
                    WritePrivateProfileString("ReadMethod", "NamingOption2", "6", fullPathName);
                    WritePrivateProfileString("ReadMethod", "NamingOption3", "5", fullPathName);
                    WritePrivateProfileString("ReadMethod", "SaveFolder", DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath, fullPathName);
                }
            }
            // GraphShow is written only when fileStruct holds a non-empty value; otherwise the
            // value already in the file stays.
            if (fileStruct.m_strGraphShow.Length > 0)
            {
                WritePrivateProfileString("ReadMethod", "GraphShow", fileStruct.m_strGraphShow, fullPathName);
            }
            //写入记录状态
            WritePrivateProfileString(fileStruct.m_strLastRecordID, "StartTime", fileStruct.m_strStartYYYYMMDD_HHMMSS, fullPathName);
            // The record section is named by the record ID. Reading the same record again
            // overwrites its StartTime and FileName, while each different record ID adds a new
            // section to the file.
            WritePrivateProfileString(fileStruct.m_strLastRecordID, "FileName", fileStruct.m_strLastFileName, fullPathName);
            // Reaching this point returns true; false comes only from the open check above.
            return true;
        }

        /// <summary>
        /// 把最后读取的小型气象观测器的文件数据写入到ini文件中
        /// </summary>
        /// <param name="fullPathName">要写入的文件</param>
        /// <returns>写入结果</returns>
        public static bool WriteRECFileOfMinitypeDataMeter(string fullPathName)
        {
            //判断文件所在的文件夹是否存在，不存在则创建
            if (!Directory.Exists(Path.GetDirectoryName(fullPathName)))
            {
                // The folder is created for the same reason as in WriteRECFileForDataCollector:
                // the INI file can only be created in a folder that exists.
                Directory.CreateDirectory(Path.GetDirectoryName(fullPathName));
            }
            //判断文件写入时是否可用，如果可用，则进行写入，否则终止写入
            if (File.Exists(fullPathName))//文件存在。则进行权限检查
            {
                try
                {
                    // The same open check as the other writers: a file that can't be opened for
                    // shared reading stops the method with false and nothing is written.
                    FileStream f = new FileStream(fullPathName, FileMode.Open, FileAccess.Read, FileShare.Read);
                    f.Close();
                }
                catch
                {
                    return false;
                }
            }
            //写入文件总体信息
            WritePrivateProfileString("FileInfo", "Version", "100", fullPathName);
            // Last Update is written in the invariant yyyy/MM/dd HH:mm:ss form, so its text does
            // not depend on the user's culture.
            WritePrivateProfileString("FileInfo", "Last Update", System.DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture), fullPathName);
            // Every value comes from static fields of MinitypeDataMeterReadDataStruct and
            // DataStruct, and only the path is passed in, so those fields must be filled before
            // this call.
            WritePrivateProfileString("FileInfo", "SerialNumber", MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentCheckedSelectStruct.m_strMinitypeDataMeterReadSelectSerialNumber, fullPathName);
            //写入最后的记录编号和文件保存位置
            if (MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataOldOnly)
            {
                // When only old data was read, entry 1 of dataInfoList is recorded as the last
                // record; otherwise entry 0 is. In the old-only case dataInfoList must therefore
                // hold at least two entries.
                WritePrivateProfileString("FileInfo", "Last RecordID", ((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[1])).m_strMinitypeDataMeterReadSelectRecordID, fullPathName);
                // The Replace collapses the doubled separator that appears when the path already
                // ends with one. Example: D:\data\ + \ + a.csv gives D:\data\\a.csv, which becomes
                // D:\data\a.csv.
                WritePrivateProfileString("FileInfo", "Last FileName", (((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[1])).m_strNewDataPath + "\\" + ((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[1])).m_strNewDataName).Replace("\\\\", "\\"), fullPathName);
            }
            else
            {
                WritePrivateProfileString("FileInfo", "Last RecordID", ((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[0])).m_strMinitypeDataMeterReadSelectRecordID, fullPathName);
                WritePrivateProfileString("FileInfo", "Last FileName", (((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[0])).m_strNewDataPath + "\\" + ((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[0])).m_strNewDataName).Replace("\\\\", "\\"), fullPathName);
            }
            //写入通过选项设置的读取文件的保存设置
            if (MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bByOptions)
            {
                WritePrivateProfileString("ReadMethod", "ByOptions", "True", fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "ByOptions", "False", fullPathName);
            }
            //写入管理测量设置的读取文件的保存设置
            if (MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bByName)
            {
                WritePrivateProfileString("ReadMethod", "ByName", "True", fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "ByName", "False", fullPathName);
            }
            if (MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bByNaming)
            {
                WritePrivateProfileString("ReadMethod", "ByNaming", "True", fullPathName);
                // When ByNaming is set, the naming options are written from the deploy structure,
                // and the save folder is taken from m_strNewDataPath of entry 0.
                WritePrivateProfileString("ReadMethod", "NamingOption1", MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption1.ToString(), fullPathName);
                WritePrivateProfileString("ReadMethod", "NamingOption2", MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption2.ToString(), fullPathName);
                WritePrivateProfileString("ReadMethod", "NamingOption3", MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption3.ToString(), fullPathName);
                WritePrivateProfileString("ReadMethod", "SaveFolder", ((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[0])).m_strNewDataPath, fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "ByNaming", "False", fullPathName);
                StringBuilder temp = new StringBuilder(255);
                GetPrivateProfileString("ReadMethod", "SaveFolder", "", temp, 255, fullPathName);
                if (temp.ToString().Length == 0)
                {
                    // A new file is seeded with the deploy structure's current naming options,
                    // whereas the other writers seed fixed values of 6, 6 and 5.
                    WritePrivateProfileString("ReadMethod", "NamingOption1", MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption1.ToString(), fullPathName);
                    WritePrivateProfileString("ReadMethod", "NamingOption2", MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption2.ToString(), fullPathName);
                    WritePrivateProfileString("ReadMethod", "NamingOption3", MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption3.ToString(), fullPathName);
                    WritePrivateProfileString("ReadMethod", "SaveFolder", DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath, fullPathName);
                }
            }
            // GraphShow is always written here, as True or False taken from the deploy flag.
            if (MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bGraphShow)
            {
                WritePrivateProfileString("ReadMethod", "GraphShow", "True", fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "GraphShow", "False", fullPathName);
            }
            //写入记录状态
            if (MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataNewOnly)
            {
                // Which record sections are written depends on the read-state flags, tested in
                // order. New-only writes entry 0, old-only writes entry 1, and all writes entry 1
                // and then entry 0. When none of the flags is set, no record section is written.
                // StartTime is formatted as 19 characters, the length DelegateFileExists compares.
                WritePrivateProfileString(((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[0])).m_strMinitypeDataMeterReadSelectRecordID, "StartTime", ((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[0])).m_strMinitypeDataMeterReadSelectStartYYYYMMDD_HHMMSS.ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture), fullPathName);
                WritePrivateProfileString(((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[0])).m_strMinitypeDataMeterReadSelectRecordID, "FileName", (((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[0])).m_strNewDataPath + "\\" + ((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[0])).m_strNewDataName).Replace("\\\\", "\\"), fullPathName);
            }
            else if (MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataOldOnly)
            {
                WritePrivateProfileString(((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[1])).m_strMinitypeDataMeterReadSelectRecordID, "StartTime", ((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[1])).m_strMinitypeDataMeterReadSelectStartYYYYMMDD_HHMMSS.ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture), fullPathName);
                WritePrivateProfileString(((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[1])).m_strMinitypeDataMeterReadSelectRecordID, "FileName", (((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[1])).m_strNewDataPath + "\\" + ((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[1])).m_strNewDataName).Replace("\\\\", "\\"), fullPathName);
            }
            else if (MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadStatesDataStruct.m_MinitypeDataMeterReadDataAll)
            {
                // Entries 1 and 0 land in separate sections only when their record IDs differ.
                // Equal IDs make the entry 0 values written next overwrite those of entry 1.
                WritePrivateProfileString(((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[1])).m_strMinitypeDataMeterReadSelectRecordID, "StartTime", ((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[1])).m_strMinitypeDataMeterReadSelectStartYYYYMMDD_HHMMSS.ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture), fullPathName);
                WritePrivateProfileString(((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[1])).m_strMinitypeDataMeterReadSelectRecordID, "FileName", (((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[1])).m_strNewDataPath + "\\" + ((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[1])).m_strNewDataName).Replace("\\\\", "\\"), fullPathName);
                WritePrivateProfileString(((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[0])).m_strMinitypeDataMeterReadSelectRecordID, "StartTime", ((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[0])).m_strMinitypeDataMeterReadSelectStartYYYYMMDD_HHMMSS.ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture), fullPathName);
                WritePrivateProfileString(((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[0])).m_strMinitypeDataMeterReadSelectRecordID, "FileName", (((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[0])).m_strNewDataPath + "\\" + ((MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadShowEquipmentDataABSStruct)(MinitypeDataMeterReadDataStruct.dataInfoList[0])).m_strNewDataName).Replace("\\\\", "\\"), fullPathName);
            }
            return true;
        }

        /// <summary>
        /// 读取ini文件中的用户设定的读取保存设置共通数据
        /// </summary>
        /// <param name="fullPathName">读取的文件</param>
        /// <returns>读取状态</returns>
        public static bool ReadRECFileOfMinitypeDataMeter(string fullPathName)
        {
            //确认文件是否存在
            if (File.Exists(fullPathName) == false)
            {
                // A missing file returns false and leaves all the static settings unchanged.
                return false;
            }
            //生成文件写入的ini的解析类
            System.Text.StringBuilder temporaveObj1 = new System.Text.StringBuilder(1024);
            // The first of two identical reads of Last FileName.
            GetPrivateProfileString("FileInfo", "Last FileName", "", temporaveObj1, 1024, fullPathName);
            MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strMakeFileName = temporaveObj1.ToString();

            //生成文件写入的ini的解析类
            System.Text.StringBuilder temporaveObj2 = new System.Text.StringBuilder(1024);
            GetPrivateProfileString("FileInfo", "Last FileName", "", temporaveObj2, 1024, fullPathName);
            // Both m_strMakeFileName and m_strMakeOldFileName receive the same Last FileName value
            // from the file.
            MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strMakeOldFileName = temporaveObj2.ToString();

            #region 用户操作记录 读取 保存 设置
            //生成文件写入的ini的解析类
            System.Text.StringBuilder temporaveObj3 = new System.Text.StringBuilder(255);
            GetPrivateProfileString("ReadMethod", "ByOptions", "", temporaveObj3, 255, fullPathName);
            // Each flag becomes true only for the exact text True; a missing key or any other text
            // gives false.
            if (temporaveObj3.ToString() == "True")
            {
                MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bByOptions = true;
            }
            else
            {
                MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bByOptions = false;
            }
            System.Text.StringBuilder temporaveObj4 = new System.Text.StringBuilder(255);
            GetPrivateProfileString("ReadMethod", "ByName", "", temporaveObj4, 255, fullPathName);
            if (temporaveObj4.ToString() == "True")
            {
                MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bByName = true;
            }
            else
            {
                MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bByName = false;
            }
            System.Text.StringBuilder temporaveObj5 = new System.Text.StringBuilder(255);
            GetPrivateProfileString("ReadMethod", "ByNaming", "", temporaveObj5, 255, fullPathName);
            if (temporaveObj5.ToString() == "True")
            {
                MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bByNaming = true;
            }
            else
            {
                MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bByNaming = false;
            }
            System.Text.StringBuilder temporaveObj6 = new System.Text.StringBuilder(255);
            GetPrivateProfileString("ReadMethod", "NamingOption1", "", temporaveObj6, 255, fullPathName);
            // Convert.ToInt32 throws FormatException when the key is missing or not an integer.
            // The file must therefore have been written by WriteRECFileOfMinitypeDataMeter, which
            // stores the naming options when ByNaming is on or when it seeds a new file.
            MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption1 = Convert.ToInt32(temporaveObj6.ToString());
            System.Text.StringBuilder temporaveObj7 = new System.Text.StringBuilder(255);
            GetPrivateProfileString("ReadMethod", "NamingOption2", "", temporaveObj7, 255, fullPathName);
            MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption2 = Convert.ToInt32(temporaveObj7.ToString());
            System.Text.StringBuilder temporaveObj8 = new System.Text.StringBuilder(255);
            GetPrivateProfileString("ReadMethod", "NamingOption3", "", temporaveObj8, 255, fullPathName);
            MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingOption3 = Convert.ToInt32(temporaveObj8.ToString());
            System.Text.StringBuilder temporaveObj9 = new System.Text.StringBuilder(1024);
            // SaveFolder is read into a 1024-character buffer, larger than the 255 used for the
            // flags, because it holds a path.
            GetPrivateProfileString("ReadMethod", "SaveFolder", "", temporaveObj9, 1024, fullPathName);
            MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_strNamingSaveFolder = temporaveObj9.ToString();
            System.Text.StringBuilder temporaveObj13 = new System.Text.StringBuilder(255);
            GetPrivateProfileString("ReadMethod", "GraphShow", "", temporaveObj13, 255, fullPathName);
            // GraphShow follows the same exact True rule as the other flags.
            if (temporaveObj13.ToString() == "True")
            {
                MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bGraphShow = true;
            }
            else
            {
                MinitypeDataMeterReadDataStruct.MinitypeDataMeterReadOldDeploy.m_bGraphShow = false;
            }
            #endregion
            
            //结束读取相应的ini文档
            return true;
        }

        /// <summary>
        /// 把最后使用“机器号”作为文件名保存的文件名路径写入到ini文件中
        /// </summary>
        /// <param name="fullPathName">要写入的文件</param>
        /// <param name="lastFileName">最后读取的文件名</param>
        /// <returns>写入结果</returns>
        public static bool WriteRECFileOfDataCollector(string fullPathName, string lastFileName)
        {
            //判断文件所在的文件夹是否存在，不存在则创建
            if (!Directory.Exists(Path.GetDirectoryName(fullPathName)))
            {
                // The folder is created first so that the INI file can be created inside it.
                Directory.CreateDirectory(Path.GetDirectoryName(fullPathName));
            }
            //判断文件写入时是否可用，如果可用，则进行写入，否则终止写入
            if (File.Exists(fullPathName))//文件存在。则进行权限检查
            {
                try
                {
                    // The same open check as the other writers: a failure returns false before
                    // anything is written.
                    FileStream f = new FileStream(fullPathName, FileMode.Open, FileAccess.Read, FileShare.Read);
                    f.Close();
                }
                catch
                {
                    return false;
                }
            }
            //写入文件总体信息
            WritePrivateProfileString("FileInfo", "Version", "100", fullPathName);
            // Last Update uses the culture-dependent DateTime.ToString() form.
            WritePrivateProfileString("FileInfo", "Last Update", System.DateTime.Now.ToString(), fullPathName);
            // The serial number comes from the static selection struct, not from a parameter.
            WritePrivateProfileString("FileInfo", "SerialNumber", DataCollectorReadDataStruct.DataCollectorReadShowEquipmentCheckedSelectStruct.m_strDataCollectorReadSelectSerialNumber, fullPathName);
            // Only Last FileName is recorded in FileInfo; this writer adds no Last RecordID and no
            // record section.
            WritePrivateProfileString("FileInfo", "Last FileName", lastFileName, fullPathName);
            //写入通过选项设置的读取文件的保存设置
            if (DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByOptions)
            {
                WritePrivateProfileString("ReadMethod", "ByOptions", "True", fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "ByOptions", "False", fullPathName);
            }
            if (DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByMultyFile)
            {
                WritePrivateProfileString("ReadMethod", "ByMultyFile", "True", fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "ByMultyFile", "False", fullPathName);
            }
            // The naming options are always written, whereas the record-based writers seed them
            // only for a new file. So a file from this writer always holds the integers that
            // ReadRECFileOfDataCollector parses.
            WritePrivateProfileString("ReadMethod", "NamingOption1", DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption1.ToString(), fullPathName);
            WritePrivateProfileString("ReadMethod", "NamingOption2", DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption2.ToString(), fullPathName);
            WritePrivateProfileString("ReadMethod", "NamingOption3", DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption3.ToString(), fullPathName);
            // An empty save folder falls back to the global paper file path, so SaveFolder never
            // stays empty.
            if (DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingSaveFolder.Length > 0)
            {
                WritePrivateProfileString("ReadMethod", "SaveFolder", DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingSaveFolder, fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "SaveFolder", DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath, fullPathName);
            }
            if (DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strSingleFileName.Length > 0)
            {
                WritePrivateProfileString("ReadMethod", "SingleFileName", DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strSingleFileName, fullPathName);
            }
            else
            {
                // An empty single file name falls back to the paper file path plus a fixed name,
                // with a doubled separator collapsed. Example: a paper path of D:\out\ gives
                // D:\out\ followed by the name, not D:\out\\ followed by the name.
                WritePrivateProfileString("ReadMethod", "SingleFileName", (DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath + "\\データ").Replace("\\\\", "\\"), fullPathName);
            }
            if (DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bGraphShow)
            {
                WritePrivateProfileString("ReadMethod", "GraphShow", "True", fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "GraphShow", "False", fullPathName);
            }
            // The keys written here are the same set that ReadRECFileOfDataCollector reads, so the
            // two methods round-trip the settings.
            return true;
        }

        /// <summary>
        /// 把自动读取的最后使用“机器号”作为文件名保存的文件名路径写入到ini文件中
        /// </summary>
        /// <param name="fullPathName">要写入的文件</param>
        /// <param name="lastFileName">最后读取的文件名</param>
        /// <returns>写入结果</returns>
        public static bool WriteRECFileOfDataCollector_AutoRead(string fullPathName, string lastFileName, AutoReadEquipmentConnectDataStruct EquipmentOfReading)
        {
            //判断文件所在的文件夹是否存在，不存在则创建
            if (!Directory.Exists(Path.GetDirectoryName(fullPathName)))
            {
                // The folder is created first so that the INI file can be created inside it.
                Directory.CreateDirectory(Path.GetDirectoryName(fullPathName));
            }
            //判断文件写入时是否可用，如果可用，则进行写入，否则终止写入
            if (File.Exists(fullPathName))//文件存在。则进行权限检查
            {
                try
                {
                    // The same shared-read open check as the other writers; a failure returns
                    // false before anything is written.
                    FileStream f = new FileStream(fullPathName, FileMode.Open, FileAccess.Read, FileShare.Read);
                    f.Close();
                }
                catch
                {
                    return false;
                }
            }
            //写入文件总体信息
            WritePrivateProfileString("FileInfo", "Version", "100", fullPathName);
            WritePrivateProfileString("FileInfo", "Last Update", System.DateTime.Now.ToString(), fullPathName);
            // Identical to WriteRECFileOfDataCollector except that the serial number comes from
            // the EquipmentOfReading argument instead of the static selection struct. All other
            // values are still read from DataCollectorReadOldDeploy.
            WritePrivateProfileString("FileInfo", "SerialNumber", EquipmentOfReading.m_strEquipmentSerialNumber, fullPathName);
            WritePrivateProfileString("FileInfo", "Last FileName", lastFileName, fullPathName);
            //写入通过选项设置的读取文件的保存设置
            if (DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByOptions)
            {
                WritePrivateProfileString("ReadMethod", "ByOptions", "True", fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "ByOptions", "False", fullPathName);
            }
            if (DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByMultyFile)
            {
                WritePrivateProfileString("ReadMethod", "ByMultyFile", "True", fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "ByMultyFile", "False", fullPathName);
            }
            // Always written, so the integer parsing in ReadRECFileOfDataCollector succeeds on
            // files from this writer too.
            WritePrivateProfileString("ReadMethod", "NamingOption1", DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption1.ToString(), fullPathName);
            WritePrivateProfileString("ReadMethod", "NamingOption2", DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption2.ToString(), fullPathName);
            WritePrivateProfileString("ReadMethod", "NamingOption3", DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption3.ToString(), fullPathName);
            if (DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingSaveFolder.Length > 0)
            {
                WritePrivateProfileString("ReadMethod", "SaveFolder", DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingSaveFolder, fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "SaveFolder", DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath, fullPathName);
            }
            if (DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strSingleFileName.Length > 0)
            {
                WritePrivateProfileString("ReadMethod", "SingleFileName", DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strSingleFileName, fullPathName);
            }
            else
            {
                // The same fallback as in WriteRECFileOfDataCollector: the paper file path plus a
                // fixed name, with a doubled separator collapsed.
                WritePrivateProfileString("ReadMethod", "SingleFileName", (DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath + "\\データ").Replace("\\\\", "\\"), fullPathName);
            }
            if (DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bGraphShow)
            {
                WritePrivateProfileString("ReadMethod", "GraphShow", "True", fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "GraphShow", "False", fullPathName);
            }
            // Reaching this point returns true; false comes only from the open check above.
            return true;
        }

        /// <summary>
        /// 读取ini文件中的用户设定的读取保存设置共通数据
        /// </summary>
        /// <param name="fullPathName">读取的文件</param>
        /// <returns>读取状态</returns>
        public static bool ReadRECFileOfDataCollector(string fullPathName)
        {
            //确认文件是否存在
            if (File.Exists(fullPathName) == false)
            {
                // A missing file returns false and leaves the DataCollectorReadOldDeploy fields
                // unchanged.
                return false;
            }
            #region 用户操作记录 读取 保存 设置
            System.Text.StringBuilder temporaveObj1 = new System.Text.StringBuilder(255);
            // Reads back exactly the keys written by WriteRECFileOfDataCollector and its AutoRead
            // variant into DataCollectorReadOldDeploy.
            GetPrivateProfileString("ReadMethod", "ByMultyFile", "", temporaveObj1, 255, fullPathName);
            if (temporaveObj1.ToString() == "True")
            {
                DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByMultyFile = true;
            }
            else
            {
                DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByMultyFile = false;
            }
            System.Text.StringBuilder temporaveObj2 = new System.Text.StringBuilder(255);
            GetPrivateProfileString("ReadMethod", "ByOptions", "", temporaveObj2, 255, fullPathName);
            if (temporaveObj2.ToString() == "True")
            {
                DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByOptions = true;
            }
            else
            {
                DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bSaveByOptions = false;
            }
            System.Text.StringBuilder temporaveObj3 = new System.Text.StringBuilder(255);
            GetPrivateProfileString("ReadMethod", "NamingOption1", "", temporaveObj3, 255, fullPathName);
            // Throws FormatException when a naming option is missing or not an integer, so the
            // file must come from one of the two writers above, which always store these keys.
            DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption1 = Convert.ToInt32(temporaveObj3.ToString());
            System.Text.StringBuilder temporaveObj4 = new System.Text.StringBuilder(255);
            GetPrivateProfileString("ReadMethod", "NamingOption2", "", temporaveObj4, 255, fullPathName);
            DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption2 = Convert.ToInt32(temporaveObj4.ToString());
            System.Text.StringBuilder temporaveObj5 = new System.Text.StringBuilder(255);
            GetPrivateProfileString("ReadMethod", "NamingOption3", "", temporaveObj5, 255, fullPathName);
            DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingOption3 = Convert.ToInt32(temporaveObj5.ToString());
            System.Text.StringBuilder temporaveObj6 = new System.Text.StringBuilder(1024);
            GetPrivateProfileString("ReadMethod", "SaveFolder", "", temporaveObj6, 1024, fullPathName);
            // The save folder and the single file name use 1024-character buffers, so values of up
            // to 1023 characters survive.
            DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strNamingSaveFolder = temporaveObj6.ToString();
            System.Text.StringBuilder temporaveObj7 = new System.Text.StringBuilder(1024);
            GetPrivateProfileString("ReadMethod", "SingleFileName", "", temporaveObj7, 1024, fullPathName);
            DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_strSingleFileName = temporaveObj7.ToString();
            System.Text.StringBuilder temporaveObj8 = new System.Text.StringBuilder(255);
            GetPrivateProfileString("ReadMethod", "GraphShow", "", temporaveObj8, 255, fullPathName);
            if (temporaveObj8.ToString() == "True")
            {
                DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bGraphShow = true;
            }
            else
            {
                DataCollectorReadDataStruct.DataCollectorReadOldDeploy.m_bGraphShow = false;
            }
            #endregion
            // True means the file existed and every naming option parsed.
            return true;
        }
        #endregion

        #region ReadWriteISeeDataWndRecFile ISeeData操作界面中使用的REC文件的处理
        /// <summary>
        /// Returns the serial number, start time and file name of the last record, joined by
        /// commas, or null when the file does not exist. Missing keys give empty fields; a file
        /// with none of these keys yields ",,".
        /// </summary>
        public static string ISeeDataReadRECFile(string fullPathName)
        {
            string S = string.Empty;
            if (File.Exists(fullPathName) == false)
            {
                return null;
            }
            System.Text.StringBuilder Name1 = new System.Text.StringBuilder(10);
            // A 10-character buffer keeps at most 9 characters, so a serial number or record ID
            // longer than that comes back cut.
            GetPrivateProfileString("FileInfo", "SerialNumber", "", Name1, 10, fullPathName);
            string temp1 = Name1.ToString();

            System.Text.StringBuilder Name2 = new System.Text.StringBuilder(10);
            GetPrivateProfileString("FileInfo", "Last RecordID", "", Name2, 10, fullPathName);
            string temp2 = Name2.ToString();

            // A 20-character buffer fits the 19-character yyyy/MM/dd HH:mm:ss timestamp plus the
            // terminator.
            System.Text.StringBuilder Name3 = new System.Text.StringBuilder(20);
            // Last RecordID picks the record section, so StartTime and FileName are read from the
            // most recently written record.
            GetPrivateProfileString(temp2, "StartTime", "", Name3, 20, fullPathName);
            string temp3 = Name3.ToString();

            // A file name of up to 199 characters is returned whole.
            System.Text.StringBuilder Name4 = new System.Text.StringBuilder(200);
            GetPrivateProfileString(temp2, "FileName", "", Name4, 200, fullPathName);
            string temp4 = Name4.ToString();

            // A caller can split this back into three fields only while none of the values
            // contains a comma.
            S = temp1 + "," + temp3 + "," + temp4;

            return S;
        }
        #endregion

        #region ReadWriteSDCardRecFile 通用SD卡SD卡中的使用到的REC文件的处理
        /// <summary>
        /// 把自动读取时最后读取的SD卡文件数据层保存到ini文件中
        /// </summary>
        /// <param name="fullPathName">要写入的文件</param>
        /// <param name="fileStruct">已记录设备的保存状态和最后读取的文件信息</param>
        /// <returns>写入结果</returns>
        public static bool ISDCardWriteRECDataForEquipment(string fullPathName, SDCardReadDataAndISeeDataWndStructFile.SDCardReadDataStruct.ISDCardReadDataSaveStateRecStruct fileStruct)
        {
            //判断文件所在的文件夹是否存在，不存在则创建
            if (!Directory.Exists(Path.GetDirectoryName(fullPathName)))
            {
                // The folder is created first so that the INI file can be created inside it.
                Directory.CreateDirectory(Path.GetDirectoryName(fullPathName));
            }
            //判断文件写入时是否可用，如果可用，则进行写入，否则终止写入
            if (File.Exists(fullPathName))//文件存在。则进行权限检查
            {
                try
                {
                    // The same shared-read open check as the other writers; a failure returns
                    // false before any key is written.
                    FileStream f = new FileStream(fullPathName, FileMode.Open, FileAccess.Read, FileShare.Read);
                    f.Close();
                }
                catch
                {
                    return false;
                }
            }
            //写入文件总体信息
            WritePrivateProfileString("FileInfo", "Version", "100", fullPathName);
            // From here on, the same keys are written in the same order as
            // WriteRECFileForDataCollector, with values taken from the SD card save-state record
            // passed in.
            WritePrivateProfileString("FileInfo", "Last Update", System.DateTime.Now.ToString(), fullPathName);
            WritePrivateProfileString("FileInfo", "SerialNumber", fileStruct.m_strSerialNumber, fullPathName);
            // Last RecordID also names the record section written at the end.
            WritePrivateProfileString("FileInfo", "Last RecordID", fileStruct.m_strLastRecordID, fullPathName);
            WritePrivateProfileString("FileInfo", "Last FileName", fileStruct.m_strLastFileName, fullPathName);
            //写入通过选项设置的读取文件的保存设置
            if (fileStruct.m_bByOptions)
            {
                WritePrivateProfileString("ReadMethod", "ByOptions", "True", fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "ByOptions", "False", fullPathName);
            }
            //写入管理测量设置的读取文件的保存设置
            if (fileStruct.m_bByName)
            {
                WritePrivateProfileString("ReadMethod", "ByName", "True", fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "ByName", "False", fullPathName);
            }
            if (fileStruct.m_bByNaming)
            {
                WritePrivateProfileString("ReadMethod", "ByNaming", "True", fullPathName);
                // When ByNaming is set, the naming strings and the save folder in fileStruct
                // replace the stored ones.
                WritePrivateProfileString("ReadMethod", "NamingOption1", fileStruct.m_strNamingOption1, fullPathName);
                WritePrivateProfileString("ReadMethod", "NamingOption2", fileStruct.m_strNamingOption2, fullPathName);
                WritePrivateProfileString("ReadMethod", "NamingOption3", fileStruct.m_strNamingOption3, fullPathName);
                WritePrivateProfileString("ReadMethod", "SaveFolder", fileStruct.m_strSaveFolder, fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "ByNaming", "False", fullPathName);
                StringBuilder temp = new StringBuilder(255);
                GetPrivateProfileString("ReadMethod", "SaveFolder", "", temp, 255, fullPathName);
                // The 6, 6, 5 defaults and the paper path are seeded only when SaveFolder is
                // missing; otherwise the existing naming settings stay.
                if (temp.ToString().Length == 0)
                {
                    WritePrivateProfileString("ReadMethod", "NamingOption1", "6", fullPathName);
                    WritePrivateProfileString("ReadMethod", "NamingOption2", "6", fullPathName);
                    WritePrivateProfileString("ReadMethod", "NamingOption3", "5", fullPathName);
                    WritePrivateProfileString("ReadMethod", "SaveFolder", DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath, fullPathName);
                }
            }
            // An empty GraphShow leaves the value already in the file unchanged.
            if (fileStruct.m_strGraphShow.Length > 0)
            {
                WritePrivateProfileString("ReadMethod", "GraphShow", fileStruct.m_strGraphShow, fullPathName);
            }
            //写入记录状态
            WritePrivateProfileString(fileStruct.m_strLastRecordID, "StartTime", fileStruct.m_strStartYYYYMMDD_HHMMSS, fullPathName);
            // The record section keyed by m_strLastRecordID holds StartTime and FileName for that
            // record.
            WritePrivateProfileString(fileStruct.m_strLastRecordID, "FileName", fileStruct.m_strLastFileName, fullPathName);
            return true;
        }

        /// <summary>
        /// 读取最后使用“机器号”作为文件名保存的ini文件的数据
        /// </summary>
        /// <param name="fullPathName">读取的文件</param>
        /// <returns>读取状态</returns>
        public static bool ReadRECFileOfSDCard(string fullPathName)
        {
            //确认文件是否存在
            if (File.Exists(fullPathName) == false)
            {
                // A missing file returns false and leaves ISDCardReadDataSaveStateStruct
                // unchanged.
                return false;
            }
            System.Text.StringBuilder temporaveObj1 = new System.Text.StringBuilder(255);
            // Reads the key set that WriteRECDataForSDCard writes into the static
            // ISDCardReadDataSaveStateStruct fields, with the same exact True rule for flags.
            GetPrivateProfileString("ReadMethod", "ByMultyFile", "", temporaveObj1, 255, fullPathName);
            if (temporaveObj1.ToString() == "True")
            {
                SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSaveByMultyFile = true;
            }
            else
            {
                SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSaveByMultyFile = false;
            }
            System.Text.StringBuilder temporaveObj2 = new System.Text.StringBuilder(255);
            GetPrivateProfileString("ReadMethod", "ByOptions", "", temporaveObj2, 255, fullPathName);
            if (temporaveObj2.ToString() == "True")
            {
                SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_boolSDCReadByOptionState = true;
            }
            else
            {
                SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_boolSDCReadByOptionState = false;
            }
            System.Text.StringBuilder temporaveObj3 = new System.Text.StringBuilder(255);
            GetPrivateProfileString("ReadMethod", "NamingOption1", "", temporaveObj3, 255, fullPathName);
            // Throws FormatException on a missing or non-integer option. WriteRECDataForSDCard
            // always writes these keys, so its files parse.
            SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption1 = Convert.ToInt32(temporaveObj3.ToString());
            System.Text.StringBuilder temporaveObj4 = new System.Text.StringBuilder(255);
            GetPrivateProfileString("ReadMethod", "NamingOption2", "", temporaveObj4, 255, fullPathName);
            SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption2 = Convert.ToInt32(temporaveObj4.ToString());
            System.Text.StringBuilder temporaveObj5 = new System.Text.StringBuilder(255);
            GetPrivateProfileString("ReadMethod", "NamingOption3", "", temporaveObj5, 255, fullPathName);
            SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption3 = Convert.ToInt32(temporaveObj5.ToString());
            System.Text.StringBuilder temporaveObj6 = new System.Text.StringBuilder(1024);
            GetPrivateProfileString("ReadMethod", "SaveFolder", "", temporaveObj6, 1024, fullPathName);
            // The save folder and file name are copied as stored, and an absent key gives an empty
            // string.
            SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_strSDCReadSavedFolder = temporaveObj6.ToString();
            System.Text.StringBuilder temporaveObj7 = new System.Text.StringBuilder(1024);
            GetPrivateProfileString("ReadMethod", "SingleFileName", "", temporaveObj7, 1024, fullPathName);
            SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_strSDCReadSavedFileName = temporaveObj7.ToString();
            System.Text.StringBuilder temporaveObj17 = new System.Text.StringBuilder(255);
            GetPrivateProfileString("ReadMethod", "GraphShow", "", temporaveObj17, 255, fullPathName);
            if (temporaveObj17.ToString() == "True")
            {
                SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSDCReadGraphShow = true;
            }
            else
            {
                SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSDCReadGraphShow = false;
            }
            // True means the file existed and every option parsed.
            return true;
        }

        /// <summary>
        /// 把最后读取的数据层保存到自定义的ini文件中
        /// </summary>
        /// <param name="fullPathName">要写入的文件</param>
        /// <param name="lastFileName">最后读取的文件名</param>
        /// <returns>写入结果</returns>
        public static bool WriteRECDataForSDCard(string fullPathName, string lastFileName)
        {
            //判断文件所在的文件夹是否存在，不存在则创建
            if (!Directory.Exists(Path.GetDirectoryName(fullPathName)))
            {
                // The folder is created first so that the INI file can be created inside it.
                Directory.CreateDirectory(Path.GetDirectoryName(fullPathName));
            }
            //判断文件写入时是否可用，如果可用，则进行写入，否则终止写入
            if (File.Exists(fullPathName))//文件存在。则进行权限检查
            {
                try
                {
                    // FileShare.None makes this check stricter than in the other writers: opening
                    // fails whenever any other handle holds the file open, even for reading only.
                    FileStream f = new FileStream(fullPathName, FileMode.Open, FileAccess.Read, FileShare.None);
                    f.Close();
                }
                catch
                {
                    return false;
                }
            }
            //写入文件总体信息
            WritePrivateProfileString("FileInfo", "Version", "100", fullPathName);
            WritePrivateProfileString("FileInfo", "Last Update", System.DateTime.Now.ToString(), fullPathName);
            // No SerialNumber, Last RecordID or record section is written. All the settings below
            // come from the static ISDCardReadDataSaveStateStruct.
            WritePrivateProfileString("FileInfo", "Last FileName", lastFileName, fullPathName);
            //写入通过选项设置的读取文件的保存设置
            if (SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_boolSDCReadByOptionState)
            {
                WritePrivateProfileString("ReadMethod", "ByOptions", "True", fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "ByOptions", "False", fullPathName);
            }
            if (SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSaveByMultyFile)
            {
                WritePrivateProfileString("ReadMethod", "ByMultyFile", "True", fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "ByMultyFile", "False", fullPathName);
            }
            // The naming options are always written as integers, which keeps ReadRECFileOfSDCard's
            // parsing working.
            WritePrivateProfileString("ReadMethod", "NamingOption1", SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption1.ToString(), fullPathName);
            WritePrivateProfileString("ReadMethod", "NamingOption2", SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption2.ToString(), fullPathName);
            WritePrivateProfileString("ReadMethod", "NamingOption3", SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_intSDCReadNamingOption3.ToString(), fullPathName);
            // SaveFolder and SingleFileName are written as they are, with no fallback to the paper
            // file path, so an empty value is stored empty.
            WritePrivateProfileString("ReadMethod", "SaveFolder", SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_strSDCReadSavedFolder, fullPathName);
            WritePrivateProfileString("ReadMethod", "SingleFileName", SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_strSDCReadSavedFileName, fullPathName);
            if (SDCardReadDataStruct.ISDCardReadDataSaveStateStruct.m_bSDCReadGraphShow)
            {
                WritePrivateProfileString("ReadMethod", "GraphShow", "True", fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "GraphShow", "False", fullPathName);
            }
            // Reaching this point returns true; false comes only from the open check.
            return true;
        }
        #endregion

        #region 自动读取过程中权限ini文件的使用
        /// <summary>
        /// 把最后读取的设备的记录状态写入到ini文件中
        /// </summary>
        /// <param name="fullPathName">要写入的文件</param>
        /// <param name="lastName">最后读取的文件名</param>
        /// <returns>写入结果</returns>
        public static bool WriteRECFileForAutoRead(string fullPathName, string lastName, AutoReadStruct DataStructOfReading)
        {
            //判断文件所在的文件夹是否存在，不存在则创建
            if (!Directory.Exists(Path.GetDirectoryName(fullPathName)))
            {
                // The folder is created first so that the INI file can be created inside it.
                Directory.CreateDirectory(Path.GetDirectoryName(fullPathName));
            }
            //判断文件写入时是否可用，如果可用，则进行写入，否则终止写入
            if (File.Exists(fullPathName))//文件存在。则进行权限检查
            {
                try
                {
                    // The same shared-read open check as the other writers; a failure returns
                    // false before anything is written.
                    FileStream f = new FileStream(fullPathName, FileMode.Open, FileAccess.Read, FileShare.Read);
                    f.Close();
                }
                catch
                {
                    return false;
                }
            }
            //写入文件总体信息
            WritePrivateProfileString("FileInfo", "Version", "100", fullPathName);
            // Last Update uses the invariant yyyy/MM/dd HH:mm:ss form.
            WritePrivateProfileString("FileInfo", "Last Update", System.DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture), fullPathName);
            WritePrivateProfileString("FileInfo", "SerialNumber", DataStructOfReading.m_strEquipmentSerialNumber, fullPathName);
            // Last RecordID and the record section both come from m_strRecordID, so they stay
            // consistent.
            WritePrivateProfileString("FileInfo", "Last RecordID", DataStructOfReading.m_strRecordID, fullPathName);
            WritePrivateProfileString("FileInfo", "Last FileName", lastName, fullPathName);
            //写入通过选项设置的读取文件的保存设置
            WritePrivateProfileString("ReadMethod", "ByOptions", "True", fullPathName);
            //写入管理测量设置的读取文件的保存设置
            WritePrivateProfileString("ReadMethod", "ByName", "False", fullPathName);
            // The read-method flags are fixed here: ByOptions True, and ByName and ByNaming False,
            // whatever the user's earlier choices.
            WritePrivateProfileString("ReadMethod", "ByNaming", "False", fullPathName);
            StringBuilder temp = new StringBuilder(255);
            GetPrivateProfileString("ReadMethod", "SaveFolder", "", temp, 255, fullPathName);
            // The 6, 6, 5 defaults and the paper file path are seeded only for a file without
            // SaveFolder, so existing naming settings survive automatic reads.
            if (temp.ToString().Length == 0)
            {
                WritePrivateProfileString("ReadMethod", "NamingOption1", "6", fullPathName);
                WritePrivateProfileString("ReadMethod", "NamingOption2", "6", fullPathName);
                WritePrivateProfileString("ReadMethod", "NamingOption3", "5", fullPathName);
                WritePrivateProfileString("ReadMethod", "SaveFolder", DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath, fullPathName);
            }
            // GraphShow follows the global auto-show-graph option, not a per-device value.
            if (DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsAutoShowGraph)
            {
                WritePrivateProfileString("ReadMethod", "GraphShow", "True", fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "GraphShow", "False", fullPathName);
            }
            //写入记录状态
            WritePrivateProfileString(DataStructOfReading.m_strRecordID, "StartTime", DataStructOfReading.m_strStartYYYYMMDD_HHMMSS.ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture), fullPathName);
            // Example: record ID R1 with lastName D:\out\a.csv produces a section [R1] with
            // StartTime=<19-character timestamp> and FileName=D:\out\a.csv.
            // GetLastSavePath(serial, "R1") later returns that same path.
            WritePrivateProfileString(DataStructOfReading.m_strRecordID, "FileName", lastName, fullPathName);
            // Reaching this point returns true; false comes only from the open check.
            return true;
        }
        #endregion
        
        #region 自动读取过程中权限ini文件的使用
        /// <summary>
        /// 把最后读取的设备的记录状态写入到ini文件中
        /// </summary>
        /// <param name="fullPathName">要写入的文件</param>
        /// <param name="lastName">最后读取的文件名</param>
        /// <returns>写入结果</returns>
        public static bool WriteRECFileForAutoRead_5092(string fullPathName, string lastName, ClassLR5000Info.InfoLR5092RecData InfoLR5092RecData)
        {
            //判断文件所在的文件夹是否存在，不存在则创建
            if (!Directory.Exists(Path.GetDirectoryName(fullPathName)))
            {
                // The folder is created first so that the INI file can be created inside it.
                Directory.CreateDirectory(Path.GetDirectoryName(fullPathName));
            }
            //判断文件写入时是否可用，如果可用，则进行写入，否则终止写入
            if (File.Exists(fullPathName))//文件存在。则进行权限检查
            {
                try
                {
                    // The same shared-read open check; a failure returns false before anything is
                    // written.
                    FileStream f = new FileStream(fullPathName, FileMode.Open, FileAccess.Read, FileShare.Read);
                    f.Close();
                }
                catch
                {
                    return false;
                }
            }
            //写入文件总体信息
            WritePrivateProfileString("FileInfo", "Version", "100", fullPathName);
            WritePrivateProfileString("FileInfo", "Last Update", System.DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture), fullPathName);
            // SerialNumber and RecordID are stored through ToString, so the INI holds their text
            // form whatever their type.
            WritePrivateProfileString("FileInfo", "SerialNumber", InfoLR5092RecData.SerialNumber.ToString(), fullPathName);
            WritePrivateProfileString("FileInfo", "Last RecordID", InfoLR5092RecData.RecordID.ToString(), fullPathName);
            WritePrivateProfileString("FileInfo", "Last FileName", lastName, fullPathName);
            //写入通过选项设置的读取文件的保存设置
            WritePrivateProfileString("ReadMethod", "ByOptions", "True", fullPathName);
            //写入管理测量设置的读取文件的保存设置
            WritePrivateProfileString("ReadMethod", "ByName", "False", fullPathName);
            // Like WriteRECFileForAutoRead, the read-method flags are fixed: ByOptions True, and
            // ByName and ByNaming False.
            WritePrivateProfileString("ReadMethod", "ByNaming", "False", fullPathName);
            StringBuilder temp = new StringBuilder(255);
            GetPrivateProfileString("ReadMethod", "SaveFolder", "", temp, 255, fullPathName);
            // The defaults are seeded only when SaveFolder is missing, as in the other auto-read
            // writer.
            if (temp.ToString().Length == 0)
            {
                WritePrivateProfileString("ReadMethod", "NamingOption1", "6", fullPathName);
                WritePrivateProfileString("ReadMethod", "NamingOption2", "6", fullPathName);
                WritePrivateProfileString("ReadMethod", "NamingOption3", "5", fullPathName);
                WritePrivateProfileString("ReadMethod", "SaveFolder", DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath, fullPathName);
            }
            // GraphShow follows the global auto-show-graph option.
            if (DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsAutoShowGraph)
            {
                WritePrivateProfileString("ReadMethod", "GraphShow", "True", fullPathName);
            }
            else
            {
                WritePrivateProfileString("ReadMethod", "GraphShow", "False", fullPathName);
            }
            //写入记录状态
            WritePrivateProfileString(InfoLR5092RecData.RecordID.ToString(), "StartTime", Tool.ToDate(InfoLR5092RecData.StartTime).ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture), fullPathName);
            // The record section is named by the RecordID text, so a later GetLastSavePath-style
            // lookup must pass that same text.
            WritePrivateProfileString(InfoLR5092RecData.RecordID.ToString(), "FileName", lastName, fullPathName);
            // Reaching this point returns true; false comes only from the open check above.
            return true;
        }
        #endregion
    }
}
