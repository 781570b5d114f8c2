using Brilavel.LR5000.Comm;
using Brilavel.LR5000Utility;

using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Resources;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;

using LR5000Settings = Brilavel.LR5000.Comm.ClassLR5000Info.LR5000Settings;
using InfoRecBase = Brilavel.LR5000.Comm.ClassLR5000Info.InfoRecBase;

namespace Daltedor.OperationRecorder
{
    /// <summary>
    /// Keeps no file handles between calls; on their normal paths the methods open the files named
    /// by the caller and close them before returning.
    /// </summary>
    public class OperationSmallRecorder
    {
        /// <summary>
        /// Supplies the caption and text of the warning box shown when appending a row fails; it is
        /// loaded once per instance.
        /// </summary>
        private ResourceManager rm;
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public OperationSmallRecorder()
        {
            // Loaded by name through ResClass; its strings are only read in
            // AppenOneRepresentativeMessage.
            rm = ResClass.GetResourceManager("JalvoZa.Res_ClearUp.Res_OperationSmallRecorder");
        }

        /// <summary>
        /// 該当する代表ファイルにその行ファイル記録、存在するか否かをチェック
        /// </summary>
        /// <param name="FileName">hrpファイルのフルネーム</param>
        /// <param name="Serial">シリアル番号</param>
        /// <param name="RecorderID">コレクト番号</param>
        /// <param name="RecordStartTime">記録スタートの時間</param>
        /// <returns>0：代表ファイルに記録されてない／1：代表ファイルに記録されてる</returns>
        public short CheckJudgeCollect(string FileName, string Serial, string RecorderID, string RecordStartTime)
        {
            // 0 means no matching row; it is also the result when the file is missing or when
            // reading or parsing throws, because the catch resets it.
            short CheckState = 0;
            if (!File.Exists(FileName))
            {
                return CheckState;
            }
            // Opened before the try, so an exception while opening reaches the caller instead of
            // becoming 0; FileShare.Read lets other readers in but not writers.
            FileStream fs = new FileStream(FileName, FileMode.Open, FileAccess.Read, FileShare.Read);
            StreamReader reader = new StreamReader(fs, ConstClass.Shiftjis);
            try
            {
                // Skips the header line (fixed text, version, row count); only the lines after it
                // describe recorded runs.
                reader.ReadLine();
                string strReadLine = null;
                while ((strReadLine = reader.ReadLine()) != null)
                {
                    string[] strReview = null;
                    // Matches one double-quoted section; the comment is the only value this class
                    // writes inside quotes, and it may contain commas.
                    Regex reg = new Regex(@"[""][^""]*[""]");
                    MatchCollection mac = reg.Matches(strReadLine);
                    // With exactly one quoted section, the whole section including its quotes is
                    // removed before splitting, leaving an empty field at index 4 so the row still
                    // splits into seven parts. Example: 12,0,K,8,"a,b",3,T becomes 12,0,K,8,,3,T.
                    // With no quoted section or several, the raw line is split and a comma inside
                    // a comment changes the field count.
                    if (mac.Count == 1)
                    {
                        strReview = strReadLine.Replace(mac[0].Value, "").Split(',');
                    }
                    else
                    {
                        strReview = strReadLine.Split(',');
                    }
                    // Lines that do not split into exactly seven fields are skipped. Field 0 is
                    // the serial and field 5 the record ID in the layout written by the create and
                    // append methods; both are trimmed before comparing.
                    if (strReview != null && strReview.Length == 7 && Serial.Equals(strReview[0].Trim()) && RecorderID.Equals(strReview[5].Trim()))
                    {
                        // The stored start time is text: it is parsed with the invariant culture,
                        // passed through PublicMethods.ToTime, and the text of that result is
                        // compared, so RecordStartTime must be given in that numeric text form and
                        // not as a formatted date. A date that fails to parse throws and the catch
                        // returns 0.
                        if (RecordStartTime.Equals(PublicMethods.ToTime(Convert.ToDateTime(strReview[6].Trim(), CultureInfo.InvariantCulture)).ToString()))
                        {
                            // The first match decides; later lines are not read.
                            CheckState = 1;break;
                        }
                    }
                }
                reader.Close();
                fs.Close(); 
            }
            catch (System.Exception ex)
            {
                CheckState = 0;
            }
            finally
            {
                reader.Close();
                fs.Close();
            }
            return CheckState;
        }

        /// <summary>
        /// 回収したBINとINIファイル奥、新しい代表ファイルを作る
        /// </summary>
        /// <param name="HrpFileName">新しい代表ファイルのフルネーム</param>
        /// <param name="lr5000settings">回収機の信息</param>
        /// <param name="inforecbase">計測内容信息</param>
        /// <returns>true：成功／false：失敗</returns>
        public bool CreateNewRepresentativeFile(string HrpFileName, LR5000Settings lr5000settings, InfoRecBase inforecbase)
        {
            // Stays false on every path except the one where the day folders are all created.
            bool isSuccess = false;
            // Everything before the last separator is the folder; everything before the last dot
            // is the per-recording data folder next to the hrp file.
            string StrMainFolderBreakLine = HrpFileName.Substring(0, HrpFileName.LastIndexOfAny(new char[] { '\\', '/' }));
            string strHrpFileNameWithoutEX = HrpFileName.Substring(0, HrpFileName.LastIndexOf('.'));

            // Creates the parent folder and any missing ancestors; if that fails nothing is
            // written and false is returned.
            if (CreateNewRepresentativeFolder(StrMainFolderBreakLine))
            {
                // FileMode.Create truncates an existing project file, so any rows it held are
                // gone; the stream is opened outside the try, so a failure to open throws to the
                // caller rather than returning false.
                FileStream fs = new FileStream(HrpFileName, FileMode.Create, FileAccess.Write, FileShare.Read);
                StreamWriter writer = new StreamWriter(fs, ConstClass.Shiftjis);
                try
                {
                    //Add head to the file
                    StringBuilder sbWrite = new StringBuilder();
                    // The header line is "BRILAVEL Record Project File2,version,row count". Only
                    // one row is written here, so the count is 1.
                    sbWrite.Append("BRILAVEL Record Project File2," + ConstClass.RecordDataVersion + ",1");
                    sbWrite.Append("\r\n");
                    // The data row: serial, run number fixed at 0, module kind, the count from
                    // PublicMethods.GetCHCount, quoted comment, record ID and start time. The
                    // readers in this class index these as fields 0 to 6.
                    sbWrite.Append(lr5000settings.SerialNumber);
                    sbWrite.Append(",0,");
                    sbWrite.Append(lr5000settings.ModuleKind);
                    sbWrite.Append(",");
                    sbWrite.Append(PublicMethods.GetCHCount(lr5000settings));
                    sbWrite.Append(",");

                    // Double quotes inside the comment become spaces, so the quoted field has no
                    // inner quote; the readers find it with a pattern that stops at the next quote
                    // and remove it, which keeps the row at seven fields even when the comment has
                    // commas.
                    sbWrite.Append("\"" + lr5000settings.ModuleComment.Replace("\"", " ").Trim() + "\"");
                    sbWrite.Append(",");
                    sbWrite.Append(inforecbase.RecordID);
                    sbWrite.Append(",");
                    // Written as yyyy-MM-dd HH:mm:ss with the invariant culture;
                    // FindIdentificationNumber formats its search key the same way and compares
                    // the text exactly.
                    sbWrite.Append(PublicMethods.ToDate(inforecbase.StartTime).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture));
                    sbWrite.Append("\r\n");
                    writer.Write(sbWrite.ToString());
                    writer.Flush();
                    // The file is closed before the folders are made and before BackupHrpFile is
                    // given its path.
                    writer.Close();
                    fs.Close();

                    //Create folder and file based on the actual data
                    if (CreateNewRepresentativeFolder(strHrpFileNameWithoutEX + "\\SET\\Module") && CreateNewRepresentativeFolder(strHrpFileNameWithoutEX + "\\SET\\Viewer"))
                    {
                        // Relative folder paths derived from the first and last data times; each
                        // is appended as-is to the per-recording folder, whose SET\Module and
                        // SET\Viewer subfolders were just created.
                        List<string> list = PublicMethods.GetBinFileFolder(inforecbase.FirstDataTime, inforecbase.LastDataTime);
                        try
                        {
                            // Called once the project file holds its header and single row.
                            PublicMethods.BackupHrpFile(HrpFileName);
                            for (int i = 0; i < list.Count; i++)
                            {
                                // Directory.CreateDirectory makes missing parents and does nothing
                                // for folders that already exist.
                                Directory.CreateDirectory(strHrpFileNameWithoutEX + list[i]);
                            }
                            isSuccess = true;
                        }
                        catch
                        {
                            File.Delete(StrMainFolderBreakLine);
                            isSuccess = false;
                        }
                    }
                    else
                    {
                        File.Delete(StrMainFolderBreakLine);
                        isSuccess = false;
                    }
                }
                catch
                {
                    // Any exception while writing the header and row, or from the day-folder step,
                    // ends here as false; the project file may already be on disk by then.
                    isSuccess = false;
                }
            }
            else
            {
                isSuccess = false;
            }
            return isSuccess;
        }
        /// <summary>
        /// Same file and folder layout as the first overload, but the row values arrive as text and
        /// the three times as raw uint values: StartTime is formatted into the row, while FDateTime
        /// and LDateTime only choose the day folders through PublicMethods.GetBinFileFolder.
        /// CreateData calls this when the project file does not exist yet.
        /// </summary>
        public bool CreateNewRepresentativeFile(string HrpFileName, string SerialNumber, string ModuleKind, string CHCount, string ModuleComment, string RecordID, uint StartTime, uint FDateTime, uint LDateTime)
        {
            bool isSuccess = false;
            string StrMainFolderBreakLine = HrpFileName.Substring(0, HrpFileName.LastIndexOfAny(new char[] { '\\', '/' }));
            string strHrpFileNameWithoutEX = HrpFileName.Substring(0, HrpFileName.LastIndexOf('.'));

            // No file is written unless the parent folder can be created.
            if (CreateNewRepresentativeFolder(StrMainFolderBreakLine))
            {
                // Overwrites any existing project file; an open failure throws instead of
                // returning false.
                FileStream fs = new FileStream(HrpFileName, FileMode.Create, FileAccess.Write, FileShare.Read);
                StreamWriter writer = new StreamWriter(fs, ConstClass.Shiftjis);
                try
                {
                    //Add head to the file
                    StringBuilder sbWrite = new StringBuilder();
                    sbWrite.Append("BRILAVEL Record Project File2," + ConstClass.RecordDataVersion + ",1");
                    sbWrite.Append("\r\n");
                    // Values are appended without quoting or escaping, except the comment, so a
                    // comma in any other value adds a field and the row no longer splits into
                    // seven.
                    sbWrite.Append(SerialNumber);
                    sbWrite.Append(",0,");
                    sbWrite.Append(ModuleKind);
                    sbWrite.Append(",");
                    sbWrite.Append(CHCount);
                    sbWrite.Append(",");

                    sbWrite.Append("\"" + ModuleComment.Replace("\"", " ").Trim() + "\"");
                    sbWrite.Append(",");
                    sbWrite.Append(RecordID);
                    sbWrite.Append(",");
                    // Same invariant yyyy-MM-dd HH:mm:ss text as the other overloads, so lookups
                    // by formatted start time match this row.
                    sbWrite.Append(PublicMethods.ToDate(StartTime).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture));
                    sbWrite.Append("\r\n");
                    writer.Write(sbWrite.ToString());
                    writer.Flush();
                    writer.Close();
                    fs.Close();

                    //Create folder and file based on the actual data
                    if (CreateNewRepresentativeFolder(strHrpFileNameWithoutEX + "\\SET\\Module") && CreateNewRepresentativeFolder(strHrpFileNameWithoutEX + "\\SET\\Viewer"))
                    {
                        // The raw first and last times decide which day folders are created under
                        // the per-recording folder.
                        List<string> list = PublicMethods.GetBinFileFolder(FDateTime, LDateTime);
                        try
                        {
                            // Called with the finished file; the catch below turns any exception
                            // from it or from folder creation into false.
                            PublicMethods.BackupHrpFile(HrpFileName);
                            for (int i = 0; i < list.Count; i++)
                            {
                                Directory.CreateDirectory(strHrpFileNameWithoutEX + list[i]);
                            }
                            isSuccess = true;
                        }
                        catch
                        {
                            File.Delete(StrMainFolderBreakLine);
                            isSuccess = false;
                        }
                    }
                    else
                    {
                        File.Delete(StrMainFolderBreakLine);
                        isSuccess = false;
                    }
                }
                catch
                {
                    isSuccess = false;
                }
            }
            else
            {
                isSuccess = false;
            }
            return isSuccess;
        }
        /// <summary>
        /// Writes a new project file from a row already split into fields: field 1 is replaced by
        /// 0, fields 0 and 2 to 6 are written as given, and field 6 is not converted, so it must
        /// already be formatted text. The list holds relative file paths whose folders are
        /// recreated under the new per-recording folder.
        /// </summary>
        public bool CreateNewRepresentativeFile(string HrpFileName, string[] arrHrp, List<string> list)
        {
            bool isSuccess = false;
            string StrMainFolderBreakLine = HrpFileName.Substring(0, HrpFileName.LastIndexOfAny(new char[] { '\\', '/' }));
            string strHrpFileNameWithoutEX = HrpFileName.Substring(0, HrpFileName.LastIndexOf('.'));

            if (CreateNewRepresentativeFolder(StrMainFolderBreakLine))
            {
                FileStream fs = new FileStream(HrpFileName, FileMode.Create, FileAccess.Write, FileShare.Read);
                StreamWriter writer = new StreamWriter(fs, ConstClass.Shiftjis);
                try
                {
                    //Add head to the file
                    StringBuilder sbWrite = new StringBuilder();
                    sbWrite.Append("BRILAVEL Record Project File2," + ConstClass.RecordDataVersion + ",1");
                    sbWrite.Append("\r\n");
                    // arrHrp needs at least seven entries; a shorter array throws inside the try,
                    // giving false after the file has already been opened and truncated.
                    sbWrite.Append(arrHrp[0]);
                    sbWrite.Append(",0,");
                    sbWrite.Append(arrHrp[2]);
                    sbWrite.Append(",");
                    sbWrite.Append(arrHrp[3]);
                    sbWrite.Append(",");

                    // Quotes inside the comment become spaces before it is wrapped in quotes,
                    // matching the other overloads.
                    sbWrite.Append("\"" + arrHrp[4].Replace("\"", " ").Trim() + "\"");
                    sbWrite.Append(",");
                    sbWrite.Append(arrHrp[5]);
                    sbWrite.Append(",");
                    // Written unchanged, where the other overloads format a uint time.
                    sbWrite.Append(arrHrp[6]);
                    sbWrite.Append("\r\n");
                    writer.Write(sbWrite.ToString());
                    writer.Flush();
                    writer.Close();
                    fs.Close();

                    //Create folder and file based on the actual data
                    if (CreateNewRepresentativeFolder(strHrpFileNameWithoutEX + "\\SET\\Module") && CreateNewRepresentativeFolder(strHrpFileNameWithoutEX + "\\SET\\Viewer"))
                    {
                        try
                        {
                            PublicMethods.BackupHrpFile(HrpFileName);
                            for (int i = 0; i < list.Count; i++)
                            {
                                    // Keeps the part before the last backslash, so each entry
                                    // names a file and only its folder is created; example: entry
                                    // \A\B.bin under base X creates X\A. An entry with no
                                    // backslash makes LastIndexOf return -1, Substring throws and
                                    // the catch gives false.
                                    Directory.CreateDirectory(strHrpFileNameWithoutEX + list[i].Substring(0, list[i].LastIndexOf("\\")));
                            }
                            isSuccess = true;
                        }
                        catch
                        {
                            File.Delete(StrMainFolderBreakLine);
                            isSuccess = false;
                        }
                    }
                    else
                    {
                        File.Delete(StrMainFolderBreakLine);
                        isSuccess = false;
                    }
                }
                catch
                {
                    isSuccess = false;
                }
            }
            else
            {
                isSuccess = false;
            }
            return isSuccess;
        }

        /// <summary>
        /// 代表フォルダーを作る
        /// </summary>
        /// <param name="FolderName">作る文件夹的路径</param>
        /// <returns>true：成功／false：失敗</returns>
        public bool CreateNewRepresentativeFolder(string FolderName)
        {
            bool isSuccess = false;
            try
            {
                // DirectoryInfo.Create makes every missing folder on the path and does nothing
                // when the folder already exists, so an existing folder also gives true.
                DirectoryInfo directoryInfo = new DirectoryInfo(FolderName);
                directoryInfo.Create();
                isSuccess = true;
            }
            catch
            {
                // Any exception (an invalid path, denied access, a file with the same name)
                // becomes false, with no message.
                isSuccess = false;
            }
            return isSuccess;
        }

        /// <summary>
        /// 該当するデータを書き込む
        /// </summary>
        /// /// <param name="FullName">視察的文件全名</param>
        /// <param name="b">当data</param>
        /// <returns>ture:成功／false:失敗</returns>
        public bool WriteBufToDevice(string FullName, byte[] b)
        {
            bool isSuccess = false;
            FileStream fs = null;
            BinaryWriter writer = null;
            // The folder is everything before the last backslash only; a path with forward slashes
            // alone, or no separator, makes LastIndexOf return -1 and Substring throws to the
            // caller, since this line is outside any try.
            string FileFolder = FullName.Substring(0, FullName.LastIndexOf("\\"));
            if (!Directory.Exists(FileFolder))
            {
                try
                {
                    Directory.CreateDirectory(FileFolder);
                }
                catch
                {
                    // If the folder cannot be created the file is not attempted and false is
                    // returned.
                    return isSuccess;
                }
            }
            try
            {
                // FileMode.Create replaces any existing file, so the buffer becomes the whole
                // file; the merge code relies on this when it rebuilds a day file in memory and
                // writes it back.
                fs = new FileStream(FullName, FileMode.Create, FileAccess.Write, FileShare.Read);
                // The encoding affects only string writes; the byte array is written unchanged.
                writer = new BinaryWriter(fs, ConstClass.Shiftjis);
                writer.Write(b);
                writer.Flush();
                if (writer != null)
                {
                    writer.Close();
                }
                if (fs != null)
                {
                    fs.Close();
                }
                // True only once the bytes are flushed and both streams closed without an
                // exception.
                isSuccess = true;
            }
            catch (Exception ex)
            {
                if (fs != null)
                {
                    writer.Flush();
                    writer.Close();
                    fs.Close();
                }
            }
            return isSuccess;
        }

        /// <summary>
        /// 代表ファイルに行を追加
        /// </summary>
        /// <param name="FolderName">視察的文件全名</param>
        /// <param name="LineData">文件末尾加的行data</param>
        /// <param name="StrSerialNumber">視察功能的序列号</param>
        /// <returns>true:成功／false:失敗</returns>
        public bool AppenOneRepresentativeMessage(string FolderName, string LineData,string StrSerialNumber)
        {
            bool isSucess = false;
            // Rows for one serial are capped below 999, counted by a full read of the file; at the
            // cap, or when the file does not exist, false is returned without writing, without a
            // message and without recounting the header.
            if (CheckOneSerialMessageCount(FolderName, StrSerialNumber) < 999)
            {
                if (File.Exists(FolderName))
                {
                    // FileMode.Append adds to the end without touching the header, whose count is
                    // corrected afterwards by UpdateHrpDataCount; opened outside the try, so an
                    // open failure throws.
                    FileStream fs = new FileStream(FolderName, FileMode.Append, FileAccess.Write, FileShare.Read);
                    StreamWriter writer = new StreamWriter(fs, ConstClass.Shiftjis);
                    try
                    {
                        // Callers pass a row already ending in \r\n and WriteLine adds another,
                        // leaving an empty line; UpdateHrpDataCount below keeps only lines that
                        // split into seven fields when it rewrites the file, so that empty line is
                        // dropped and not counted.
                        writer.WriteLine(LineData);
                        writer.Flush();
                        writer.Close();
                        fs.Close();

                        isSucess = true;
                    }
                    catch
                    {
                            // Shows a Yes/No warning with texts from the resource manager; the
                            // answer is not read, and execution goes on to the header recount.
                            MessageBox.Show(rm.GetString("Res_str1"), rm.GetString("Res_str2"),
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Warning);
                        isSucess= false;
                    }
                }
                else
                {
                    return isSucess;
                }
            }
            else
                return isSucess;
            // The header is recounted even after a failed append, so its count follows the rows
            // actually in the file; a failed recount turns the result into false.
            if (!UpdateHrpDataCount(FolderName))
            {
                isSucess = false;
            }
            return isSucess;
        }

        /// <summary>
        /// 該当する代表ファイルの計測結果の個数をチェック
        /// </summary>
        /// <param name="FolderName">該当代表文件全名</param>
        /// <param name="SerialNumber">該当測定序列号</param>
        /// <returns>該当代表ファイルでそのシリアル番号の件数</returns>
        public int CheckOneSerialMessageCount(string FolderName, string SerialNumber)
        {
            // Counts lines that split into seven fields and whose first field equals the serial
            // exactly; unlike CheckJudgeCollect, neither side is trimmed.
            int message = 0;
            if (File.Exists(FolderName))
            {
                FileStream fs = new FileStream(FolderName, FileMode.Open, FileAccess.Read, FileShare.Read);
                StreamReader reader = new StreamReader(fs, ConstClass.Shiftjis);
                try
                {
                    // The header is skipped so it is never counted as a row.
                    reader.ReadLine();
                    string strReadLine = "";
                    while ((strReadLine = reader.ReadLine()) != null)
                    {
                        string[] strReview = null;
                        Regex reg = new Regex(@"[""][^""]*[""]");
                        // Same quoted-section removal as the other readers, so a comma inside a
                        // comment does not change whether a row counts.
                        MatchCollection mac = reg.Matches(strReadLine);
                        if (mac.Count == 1)
                        {
                            strReview = strReadLine.Replace(mac[0].Value, "").Split(',');
                        }
                        else
                        {
                            strReview = strReadLine.Split(',');
                        }
                        if (strReview != null && strReview.Length == 7 && SerialNumber.Equals(strReview[0]))
                            message++;
                    }
                    reader.Close();
                    fs.Close(); 
                }
                catch (Exception ex)
                {
                    // A read or parse error is shown with the full exception text and the count
                    // gathered so far is returned, so AppenOneRepresentativeMessage may still
                    // write after such an error.
                    MessageBox.Show(ex.ToString());
                }
                finally
                {
                    reader.Close();
                    fs.Close();
                }
                
            }
            return message;
        }

        /// <summary>
        /// Picks the run number for a new recording of this serial: the first gap in the sorted
        /// existing numbers, else one past the largest, else 0. Examples: 0,1,3 gives 2; 0,1,2
        /// gives 3; 1,2 gives 3 because numbers below the smallest are not tried; 0,0,2 gives 1; no
        /// rows or no file gives 0.
        /// </summary>
        public int GetIdentificationNumber(string FolderName, string SerialNumber)
        {
            int reNumber = 0;
            if (File.Exists(FolderName))
            {
                // Opened with FileShare.ReadWrite and the StreamReader default encoding (UTF-8
                // with byte order mark detection), unlike the other readers; only fields 0 and 1
                // are used, and they come before the comment, so commas in a comment do not shift
                // them.
                FileStream stream = new FileStream(FolderName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
                StreamReader reader = new StreamReader(stream);
                List<int> list = new List<int>();
                string fileStr = null;
                // The header line is read too; it only adds to the list if its first field equals
                // the serial.
                while ((fileStr = reader.ReadLine()) != null)
                {
                    string[] arrFile = fileStr.Split(',');
                    if (SerialNumber.Equals(arrFile[0]))
                    {
                        // A non-numeric field 1 in a matching row throws FormatException, which
                        // nothing here catches.
                        list.Add(Convert.ToInt32(arrFile[1]));
                    }
                }
                reader.Close();
                stream.Close();
                list.Sort();
                // Walks neighbours in sorted order and stops at the first pair more than one
                // apart.
                for (int i = 0; i < list.Count - 1; i++)
                {
                    if (list[i + 1] - list[i] > 1)
                    {
                        reNumber = list[i] + 1; break;
                    }
                }
                // With no gap, one past the largest number is used; an empty list leaves 0.
                if (list.Count > 0 && reNumber == 0)
                {
                    reNumber = list[list.Count - 1] + 1;
                }
            }
            return reNumber;
        }

        /// <summary>
        /// 該当する代表ファイルで該当採取と時間帯の番号を探す
        /// </summary>
        /// <param name="FolderName">該当代表ファイル全名</param>
        /// <param name="SerialNumber">該当測定序列号</param>
        /// <param name="RecordID">コレクト番号</param>
        /// <param name="StartTime">開始時間</param>
        /// <returns>回収番号／runumber（該当代表ファイルで見つけられなければ－1を返す。）</returns>
        public string FindIdentificationNumber(string FolderName, string SerialNumber, string RecordID, uint StartTime)
        {
            // -1 is the not-found marker the merge method tests for; an exception while reading
            // gives "0", and a match gives the run number text from field 1.
            string reNumber = "-1";
            // Formatted exactly as the create and append methods write field 6, so the text
            // comparison below matches rows written by this class.
            string strStartTime = PublicMethods.ToDate(StartTime).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture);
            if (File.Exists(FolderName))
            {
                FileStream fs = new FileStream(FolderName, FileMode.Open, FileAccess.Read, FileShare.Read);
                StreamReader reader = new StreamReader(fs, ConstClass.Shiftjis);
                try
                {
                    reader.ReadLine();
                    string strReadLine = null;
                    while ((strReadLine = reader.ReadLine()) != null)
                    {
                        string[] strReview = null;
                        Regex reg = new Regex(@"[""][^""]*[""]");
                        MatchCollection mac = reg.Matches(strReadLine);
                        if (mac.Count == 1)
                        {
                            strReview = strReadLine.Replace(mac[0].Value, "").Split(',');
                        }
                        else
                        {
                            strReview = strReadLine.Split(',');
                        }
                        // Fields are compared without trimming, so spaces around a stored value
                        // prevent a match.
                        if (strReview != null && strReview.Length == 7 && SerialNumber.Equals(strReview[0]) && RecordID.Equals(strReview[5]) && strStartTime.Equals(strReview[6]))
                        {
                            // The run number text is returned as stored, for example "7"; callers
                            // pad it to three digits to build the INI and day-file names.
                            reNumber = strReview[1]; break;
                        }
                    }
                    reader.Close();
                    fs.Close(); 
                }
                catch
                {
                    // Any exception while reading yields "0" instead of the not-found marker.
                    reNumber = "0";
                }
            }
            return reNumber;
        }

        /// <summary>
        /// Rebuilds the project file with a correct row count: each line after the header that
        /// splits into seven fields is kept in order and counted, any other line is dropped, and a
        /// fresh header carrying that count is written first. Example: three rows and one empty
        /// line give a header ending in ,3 followed by the three rows. False when the file is
        /// missing or the rewrite throws.
        /// </summary>
        public bool UpdateHrpDataCount(string HrpFilePath)
        {
            bool IsSuccess = false;
            if (File.Exists(HrpFilePath))
            {
                StringBuilder sb = new StringBuilder();
                // The whole file is read into memory before it is reopened, because
                // FileMode.Create below truncates it.
                FileStream fs = new FileStream(HrpFilePath, FileMode.Open, FileAccess.Read, FileShare.Read);
                StreamReader reader = new StreamReader(fs, ConstClass.Shiftjis);
                // The old header, with its old count, is discarded.
                reader.ReadLine();
                string strReadLine = null;
                uint count = 0;
                // This try has no catch: a read error closes the streams in finally and throws out
                // of the method before anything is rewritten.
                try
                {

                    while ((strReadLine = reader.ReadLine()) != null)
                    {
                        string[] strReview = null;
                        Regex reg = new Regex(@"[""][^""]*[""]");
                        MatchCollection mac = reg.Matches(strReadLine);
                        if (mac.Count == 1)
                        {
                            strReview = strReadLine.Replace(mac[0].Value, "").Split(',');
                        }
                        else
                        {
                            strReview = strReadLine.Split(',');
                        }
                        if (strReview != null && strReview.Length == 7)
                        {
                            count++;
                            // The original line is kept with its quoted comment intact; only the
                            // split copy had the comment removed.
                            sb.Append(strReadLine);
                            sb.Append("\r\n");
                        }
                    }
                    reader.Close();
                    fs.Close();
                    IsSuccess = true; 
                }
                finally
                {
                    reader.Close();
                    fs.Close();
                }
                
                // Truncates the file; until the write below finishes, the file on disk is empty.
                FileStream fsWrite = new FileStream(HrpFilePath, FileMode.Create, FileAccess.Write, FileShare.Read);
                StreamWriter writer = new StreamWriter(fsWrite, ConstClass.Shiftjis);
                // The header gets the current version constant and the new count, followed by the
                // kept rows.
                sb.Insert(0, "BRILAVEL Record Project File2," + ConstClass.RecordDataVersion + "," + count + "\r\n");
                try
                {
                    writer.Write(sb.ToString());
                    writer.Flush();
                    writer.Close();
                    fsWrite.Close();
                    IsSuccess = true;
                }
                catch
                {
                    IsSuccess = false;
                }
            }
            return IsSuccess;
        }
        /// <summary>
        /// 該当するファイル内容を放り出す
        /// </summary>
        /// <param name="FolderName">代表ファイル全名</param>
        /// <returns>List集合で該当するファイル内容を分けて収穫し、放り出す</returns>
        public List<string> GetoneFileArr(string FolderName)
        {
            // Returns every line after the header, unparsed and with empty lines included; a file
            // holding only a header gives an empty list, a missing file gives null rather than an
            // empty list.
            List<string> re = new List<string>();
            if (File.Exists(FolderName))
            {
                // Shares read and write with other handles; exceptions while reading are not
                // caught here.
                FileStream fs = new FileStream(FolderName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
                StreamReader reader = new StreamReader(fs, ConstClass.Shiftjis);
                reader.ReadLine();
                string strReadLine = null;
                while ((strReadLine = reader.ReadLine()) != null)
                {
                    re.Add(strReadLine);
                }
                reader.Close();
                fs.Close();
                return re;
            }
            return null;
        }
        /// <summary>
        /// 代表ファイルで該当の測定機器、回収番号と時間帯データ取得
        /// </summary>
        /// <param name="FolderName">代表ファイル全名</param>
        /// <param name="SerialNumber">該当測定機器の序列号</param>
        /// <param name="RecID">該当時間帯の回収番号</param>
        /// <param name="StartTime">該当時間帯の開始時間</param>
        /// <returns>該当代表ファイルで該当測定機器、回収番号と時間帯データ（１行）</returns>
        public List<string> GetOneHrpMessage(string FolderName, string SerialNumber, string RecID, string StartTime)
        {
            // Empty when the file is missing or no row matches; null as soon as a line before the
            // match does not split into seven fields, an empty line included; otherwise the seven
            // fields of the first matching row.
            List<string> re = new List<string>();
            if (File.Exists(FolderName))
            {
                FileStream fs = new FileStream(FolderName, FileMode.Open, FileAccess.Read, FileShare.Read);
                StreamReader reader = new StreamReader(fs, ConstClass.Shiftjis);
                reader.ReadLine();
                string strReadLine = null;
                while ((strReadLine = reader.ReadLine()) != null)
                {
                    string[] strReview = null;
                    Regex reg = new Regex(@"[""][^""]*[""]");
                    MatchCollection mac = reg.Matches(strReadLine);
                    if (mac.Count == 1)
                    {
                        strReview = strReadLine.Replace(mac[0].Value, "").Split(',');
                    }
                    else
                    {
                        strReview = strReadLine.Split(',');
                    }
                    // The check runs on every line read, not only matching ones, so the first
                    // malformed line ends the search.
                    if (strReview == null || strReview.Length != 7)
                    {
                        return null;
                    }
                    // Matching follows CheckJudgeCollect: serial and record ID trimmed, StartTime
                    // compared with the text of the PublicMethods.ToTime value of the stored date.
                    if (SerialNumber.Equals(strReview[0].Trim()) && RecID.Equals(strReview[5].Trim()))
                    {
                        if (StartTime.Equals(PublicMethods.ToTime(Convert.ToDateTime(strReview[6].Trim(), CultureInfo.InvariantCulture)).ToString()))
                        {
                            // Fields are returned untrimmed; field 4 is empty when the comment was
                            // the single quoted section, since that section was removed before the
                            // split.
                            re.Add(strReview[0]);
                            re.Add(strReview[1]);
                            re.Add(strReview[2]);
                            re.Add(strReview[3]);
                            re.Add(strReview[4]);
                            re.Add(strReview[5]);
                            re.Add(strReview[6]);
                            break;
                        }
                    }
                }
                reader.Close();
                fs.Close();
            }
            return re;
        }

        /// <summary>
        /// 該当代表ファイルの該当データ取得（データベース）
        /// </summary>
        /// <param name="FullName">該当代表ファイルの全名</param>
        /// <returns>記録中の該当データベース</returns>
        public DataTable GetINIAndBINFullName(string FullName)
        {
            // A missing file gives a table with no columns at all, not the two columns with no
            // rows.
            DataTable re = new DataTable();
            if (!File.Exists(FullName))
            {
                return re;
            }
            // Each line that splits into seven fields becomes one row: the run's INI base name and
            // its day-file path relative to the per-recording folder, neither with an extension.
            re.Columns.Add("INI", typeof(string));
            re.Columns.Add("BIN", typeof(string));
            if (File.Exists(FullName))
            {
                FileStream fs = new FileStream(FullName, FileMode.Open, FileAccess.Read, FileShare.Read);
                StreamReader reader = new StreamReader(fs, ConstClass.Shiftjis);
                reader.ReadLine();
                string strReadLine = null;
                while ((strReadLine = reader.ReadLine()) != null)
                {
                    string[] strReview = null;
                    Regex reg = new Regex(@"[""][^""]*[""]");
                    MatchCollection mac = reg.Matches(strReadLine);
                    if (mac.Count == 1)
                    {
                        strReview = strReadLine.Replace(mac[0].Value, "").Split(',');
                    }
                    else
                    {
                        strReview = strReadLine.Split(',');
                    }
                    if (strReview != null && strReview.Length == 7)
                    {
                        // Serial, underscore and run number padded to three digits: serial 123
                        // with run 7 gives 123_007, the same base the write methods use for .ini
                        // and .bin names.
                        string strIni = strReview[0] + "_" + strReview[1].PadLeft(3, '0');
                        // Field 6 is parsed with the invariant culture; a value that does not
                        // parse throws and nothing here catches it.
                        DateTime time = Convert.ToDateTime(strReview[6], CultureInfo.InvariantCulture);
                        // Year folder Y plus the four-digit year, underscore and two-digit month,
                        // then the day file D plus the two-digit day and the base name, matching
                        // the paths the write methods build from a day buffer's start value.
                        string strBin = "Y" + time.ToString("yyyy", CultureInfo.InvariantCulture) + "_" + time.ToString("MM") + "\\D" + time.ToString("dd") + "_" + strIni;
                        DataRow row = re.NewRow();
                        row[0] = strIni;
                        row[1] = strBin;
                        re.Rows.Add(row);
                    }
                }
                reader.Close();
                fs.Close();
            }
            else
            {
                return null;
            }
            return re;
        }

        /// <summary>
        /// 該当ファイル内容获取
        /// </summary>
        /// <param name="FilePath">ファイル全名</param>
        /// <returns>ファイル内容</returns>
        public byte[] GetBuf(string FilePath)
        {
            // Reads a whole file into memory; null when the file is missing or reading throws,
            // which the merge code treats as having no stored data.
            FileStream fs = null;
            BinaryReader read = null;
            if (!File.Exists(FilePath))
            {
                return null;
            }
            try
            {
                fs = new FileStream(FilePath, FileMode.Open, FileAccess.Read, FileShare.Read);
                // The encoding affects only string reads; the bytes come back unchanged.
                read = new BinaryReader(fs, ConstClass.Shiftjis);
                // The array is sized to the stream length and filled by one Read call.
                byte[] buf = new byte[fs.Length];
                read.Read(buf, 0, (int)fs.Length);
                read.Close();
                fs.Close();
                return buf;
            }
            catch
            {
                if (fs != null)
                {
                    read.Close();
                    fs.Close();
                }
            }
            return null;
        }

        /// <summary>
        /// Merges one collected recording into the project at FullName, the per-recording folder
        /// whose project file is FullName plus the hrp extension. Without a project file it creates
        /// one whose only run is 0 and writes that run's INI and day files. With one, it looks up
        /// the run by serial, record ID and start time; an unknown run is added through AppData, a
        /// known one has its INI values widened and each day file merged with the stored one sample
        /// by sample.
        /// </summary>
        public bool CoverFileLR5092(LR5000Settings lr5000settings, string FullName, InfoRecBase inforecbase,byte[] bufINI,List<byte[]> listBufBIN)
        {
            string strCoverRepresentativeFile = FullName + PublicMethods.GetHrpExtension();
            string strBINAppendName = "";
            bool bSucess = false;

            if (File.Exists(strCoverRepresentativeFile))
            {
                // Run number text of the row with this serial, record ID and formatted start time,
                // or -1 when there is none.
                string FFolderRe = FindIdentificationNumber(strCoverRepresentativeFile, lr5000settings.SerialNumber.ToString(), 
                    inforecbase.RecordID.ToString(), inforecbase.StartTime);
                // Not recorded yet: added as a new run under the next free number, and AppData's
                // result is returned.
                if (FFolderRe == "-1")
                {
                    if (AppData(lr5000settings, FullName, inforecbase, bufINI, listBufBIN))
                    {
                        bSucess = true;
                    }
                    else
                    {
                        bSucess = false;
                    }
                    return bSucess;
                }
                // INI of the found run, named serial and run padded to three digits, for example
                // 123_004.ini.
                string INIHaveFullNmae = FullName + "\\set\\Module\\" + lr5000settings.SerialNumber.ToString() + "_" + FFolderRe.PadLeft(3, '0') + ".ini";
                byte[] bufINIHave = GetBuf(INIHaveFullNmae);
                bool BufHadChange = false;
                // No readable stored INI: the new one is written as it is.
                if (bufINIHave == null)
                {
                    bufINIHave = bufINI;
                    BufHadChange = true;
                }
                else
                {
                    // Both INI buffers are read as uint values at offsets 68 and 72; the stored
                    // copy takes the smaller value at 68 and the larger at 72, so the pair only
                    // widens. Example: stored 100 and 500 with new 50 and 400 gives 50 and 500,
                    // and the file is rewritten because one value changed.
                    uint uHadStartime = BitConverter.ToUInt32(bufINIHave, 68);
                    uint uHadEndTime = BitConverter.ToUInt32(bufINIHave, 72);
                    uint uNewStartime = BitConverter.ToUInt32(bufINI, 68);
                    uint uNewEndTime = BitConverter.ToUInt32(bufINI, 72);

                    if (uNewStartime < uHadStartime)
                    {
                        Buffer.BlockCopy(bufINI, 68, bufINIHave, 68, 4);
                        BufHadChange = true;
                    }
                    if (uNewEndTime > uHadEndTime)
                    {
                        Buffer.BlockCopy(bufINI, 72, bufINIHave, 72, 4);
                        BufHadChange = true;
                    }
                }
                if (BufHadChange)
                {
                    // Written only when a value changed; the write result does not affect the
                    // return value.
                    WriteBufToDevice(INIHaveFullNmae, bufINIHave);
                }
                // Success unless a day file below fails to be written; the loop stops at the
                // first one that fails.
                bSucess = true;
                for (int indexNewBinBuf = 0; indexNewBinBuf < listBufBIN.Count; indexNewBinBuf++)
                {
                    // The uint at offset 4 of each buffer is converted with PublicMethods.ToDate,
                    // and that date picks the file: folder Y plus yyyy, underscore and MM, then D
                    // plus dd, the serial and the padded run number.
                    DateTime DateOneBuf = PublicMethods.ToDate(BitConverter.ToUInt32(listBufBIN[indexNewBinBuf], 4));
                    strBINAppendName = FullName + "\\Y" + DateOneBuf.ToString("yyyy", CultureInfo.InvariantCulture) + "_" + DateOneBuf.ToString("MM") + "\\D" + DateOneBuf.ToString("dd")
                        + "_" + lr5000settings.SerialNumber.ToString() + "_" + FFolderRe.PadLeft(3, '0') + ".bin";

                    // No stored file, or one that cannot be read: the new buffer is written whole.
                    if (File.Exists(strBINAppendName))
                    {
                        byte[] bufBINHave = GetBuf(strBINAppendName);

                        if (bufBINHave != null)
                        {
                            // Both buffers are compared through their header values at offset 4
                            // (start) and 8 (end) as uint; the interval sits at 12 and the row
                            // count at 16, as the rebuild code below writes them.
                            uint uHadBINStartTime = BitConverter.ToUInt32(bufBINHave, 4);
                            uint uHadBINEndTime = BitConverter.ToUInt32(bufBINHave, 8);
                            uint uCurBINStartTime = BitConverter.ToUInt32(listBufBIN[indexNewBinBuf], 4);
                            uint uCurBINEndTime = BitConverter.ToUInt32(listBufBIN[indexNewBinBuf], 8);

                            // The branches cover every ordering of the two starts: earlier start
                            // with an end not past the stored end, earlier start with a later end,
                            // equal starts, a later start inside the stored range, and a start at
                            // or past the stored end.
                            if (uCurBINStartTime < uHadBINStartTime && uCurBINEndTime <= uHadBINEndTime)
                            {
                                // Size of a day file running from the new start to the stored end:
                                // (span / IntervalSec + 1) samples of MeasItemCount values of
                                // DataSize bytes each, plus the header. Example: a 600 s span at
                                // 60 s with 4 items gives 11 samples, 44 values.
                                int allLength = (int)(((uHadBINEndTime - uCurBINStartTime) / lr5000settings.IntervalSec + 1)
                                    * lr5000settings.MeasItemCount * ConstClass.DataSize + ConstClass.BIN_HEADER_LENGTH);
                                byte[] newBuf = new byte[allLength];
                                byte[] bufNaN = BitConverter.GetBytes(float.NaN);
                                // Every value slot starts as NaN, so intervals covered by neither
                                // buffer read as missing.
                                for (int indexCH = ConstClass.BIN_HEADER_LENGTH; indexCH < newBuf.Length; indexCH += ConstClass.DataSize)
                                {
                                    Buffer.BlockCopy(bufNaN, 0, newBuf, indexCH, bufNaN.Length);
                                }
                                // The new block ends at or before the stored start, so the two do
                                // not overlap and NaN stays between them.
                                if (uCurBINEndTime <= uHadBINStartTime)
                                {
                                    try
                                    {
                                        // Header of the merged file: version at 0, header length
                                        // at 2, new start at 4, stored end at 8, interval at 12,
                                        // row count at 16, value size at 20 and the ushort 1 at
                                        // 22.
                                        byte[] bufByte = BitConverter.GetBytes(ConstClass.Version);
                                        Buffer.BlockCopy(bufByte, 0, newBuf, 0, bufByte.Length);
                                        bufByte = BitConverter.GetBytes(ConstClass.BIN_HEADER_LENGTH);
                                        Buffer.BlockCopy(bufByte, 0, newBuf, 2, bufByte.Length);

                                        bufByte = BitConverter.GetBytes(uCurBINStartTime);
                                        Buffer.BlockCopy(bufByte, 0, newBuf, 4, bufByte.Length);
                                        bufByte = BitConverter.GetBytes(uHadBINEndTime);
                                        Buffer.BlockCopy(bufByte, 0, newBuf, 8, bufByte.Length);
                                        bufByte = BitConverter.GetBytes(lr5000settings.IntervalSec);
                                        Buffer.BlockCopy(bufByte, 0, newBuf, 12, bufByte.Length);
                                        // With no overlap the row count is the sum of both counts.
                                        int DataCount = BitConverter.ToInt32(listBufBIN[indexNewBinBuf], 16) + BitConverter.ToInt32(bufBINHave, 16);
                                        bufByte = BitConverter.GetBytes(DataCount);
                                        Buffer.BlockCopy(bufByte, 0, newBuf, 16, bufByte.Length);
                                        bufByte = BitConverter.GetBytes(ConstClass.DataSize);
                                        Buffer.BlockCopy(bufByte, 0, newBuf, 20, bufByte.Length);
                                        bufByte = BitConverter.GetBytes((ushort)1);
                                        Buffer.BlockCopy(bufByte, 0, newBuf, 22, bufByte.Length);

                                        // The new samples go first, right after the header.
                                        Buffer.BlockCopy(listBufBIN[indexNewBinBuf], ConstClass.BIN_HEADER_LENGTH, newBuf, ConstClass.BIN_HEADER_LENGTH, listBufBIN[indexNewBinBuf].Length - ConstClass.BIN_HEADER_LENGTH);

                                        // Byte offset of the stored data within the merged body:
                                        // the samples from the new start to the stored start.
                                        // Example: a 120 s gap at 60 s intervals gives 2
                                        // samples of MeasItemCount values each.
                                        int allLengthCover = (int)(((uHadBINStartTime - uCurBINStartTime) / lr5000settings.IntervalSec) * lr5000settings.MeasItemCount * ConstClass.DataSize);
                                        Buffer.BlockCopy(bufBINHave, ConstClass.BIN_HEADER_LENGTH, newBuf, allLengthCover + ConstClass.BIN_HEADER_LENGTH, bufBINHave.Length - ConstClass.BIN_HEADER_LENGTH);

                                        bSucess = WriteBufToDevice(strBINAppendName, newBuf);
                                    }
                                    catch
                                    { bSucess = false; }
                                }
                                else if (uCurBINEndTime <= uHadBINEndTime)
                                {
                                    // Overlapping case: the new block ends inside the stored
                                    // range. The header is built as above, but its row count is
                                    // set only after the overlap has been merged.
                                    byte[] bufByte = BitConverter.GetBytes(ConstClass.Version);
                                    Buffer.BlockCopy(bufByte, 0, newBuf, 0, bufByte.Length);
                                    bufByte = BitConverter.GetBytes(ConstClass.BIN_HEADER_LENGTH);
                                    Buffer.BlockCopy(bufByte, 0, newBuf, 2, bufByte.Length);

                                    bufByte = BitConverter.GetBytes(uCurBINStartTime);
                                    Buffer.BlockCopy(bufByte, 0, newBuf, 4, bufByte.Length);
                                    bufByte = BitConverter.GetBytes(uHadBINEndTime);
                                    Buffer.BlockCopy(bufByte, 0, newBuf, 8, bufByte.Length);
                                    bufByte = BitConverter.GetBytes(lr5000settings.IntervalSec);
                                    Buffer.BlockCopy(bufByte, 0, newBuf, 12, bufByte.Length);
                                    bufByte = BitConverter.GetBytes(ConstClass.DataSize);
                                    Buffer.BlockCopy(bufByte, 0, newBuf, 20, bufByte.Length);
                                    bufByte = BitConverter.GetBytes((ushort)1);
                                    Buffer.BlockCopy(bufByte, 0, newBuf, 22, bufByte.Length);

                                    try
                                    {
                                        
                                        // The whole new body is copied first; the stored data
                                        // after the overlap is placed behind it.
                                        Buffer.BlockCopy(listBufBIN[indexNewBinBuf], ConstClass.BIN_HEADER_LENGTH, newBuf, ConstClass.BIN_HEADER_LENGTH, listBufBIN[indexNewBinBuf].Length - ConstClass.BIN_HEADER_LENGTH);

                                        // Bytes of the overlap, counting samples from the stored
                                        // start to the new end inclusive. Example: a new end 300 s
                                        // after the stored start at 60 s intervals gives 6 samples
                                        // of MeasItemCount values.
                                        int allLengthCover = (int)(((uCurBINEndTime - uHadBINStartTime) / lr5000settings.IntervalSec + 1) * lr5000settings.MeasItemCount * ConstClass.DataSize);
                                        // The stored samples after the overlap go right behind the
                                        // new data; since the new buffer includes its header, its
                                        // length is also the offset in newBuf where its body ends.
                                        Buffer.BlockCopy(bufBINHave, ConstClass.BIN_HEADER_LENGTH + allLengthCover, newBuf, listBufBIN[indexNewBinBuf].Length, bufBINHave.Length - ConstClass.BIN_HEADER_LENGTH - allLengthCover);

                                        int bitTestAppend = 0;
                                        int bitBINCount = 0;
                                        int bitHadCount = 0;
                                        int indexHaveBIN = ConstClass.BIN_HEADER_LENGTH;
                                        // Walks the overlap: the last allLengthCover bytes of the
                                        // new buffer against the first bytes of the stored body.
                                        for (int indexNewBIN = listBufBIN[indexNewBinBuf].Length - allLengthCover; indexNewBIN < listBufBIN[indexNewBinBuf].Length; indexNewBIN += ConstClass.DataSize)
                                        {

                                            float CHHad = BitConverter.ToSingle(bufBINHave, indexHaveBIN);
                                            float CHBIN = BitConverter.ToSingle(listBufBIN[indexNewBinBuf], indexNewBIN);
                                            if (!float.NaN.Equals(CHHad))
                                            {
                                                bitHadCount++;
                                            }
                                            if (!float.NaN.Equals(CHBIN))
                                            {
                                                bitBINCount++;
                                            }

                                            // A stored NaN is filled from a numeric new value;
                                            // otherwise the stored value stays, including when
                                            // both are numbers.
                                            if (float.NaN.Equals(CHHad) && (!float.NaN.Equals(CHBIN)))
                                            {
                                                bitTestAppend++;
                                                Buffer.BlockCopy(listBufBIN[indexNewBinBuf], indexNewBIN, newBuf, indexNewBIN, ConstClass.DataSize);
                                            }
                                            else
                                            {
                                                Buffer.BlockCopy(bufBINHave, indexHaveBIN, newBuf, indexNewBIN, ConstClass.DataSize);
                                            }
                                            indexHaveBIN += ConstClass.DataSize;
                                        }
                                        // Value counts become row counts by dividing by
                                        // MeasItemCount, truncating partial rows. Example: with 2
                                        // items, 3 values give 1 row.
                                        bitTestAppend = bitTestAppend / lr5000settings.MeasItemCount;
                                        bitBINCount = bitBINCount / lr5000settings.MeasItemCount;
                                        bitHadCount = bitHadCount / lr5000settings.MeasItemCount;
                                        // Rows of the overlap are counted once: each count less
                                        // its non-NaN overlap rows, plus the rows filled from the
                                        // new block.
                                        int DataCount = BitConverter.ToInt32(listBufBIN[indexNewBinBuf], 16) - bitBINCount + BitConverter.ToInt32(bufBINHave, 16) - bitHadCount + bitTestAppend;
                                        bufByte = BitConverter.GetBytes(DataCount);
                                        Buffer.BlockCopy(bufByte, 0, newBuf, 16, bufByte.Length);

                                        bSucess = WriteBufToDevice(strBINAppendName, newBuf);
                                    }
                                    catch
                                    { bSucess = false; }
                                }
                            }
                            else if(uCurBINStartTime < uHadBINStartTime && uCurBINEndTime > uHadBINEndTime)
                            {
                                // The new block starts earlier and ends later, so it covers the
                                // stored range and replaces the file.
                                if (WriteBufToDevice(strBINAppendName, listBufBIN[indexNewBinBuf])) { bSucess = true; }
                                else { bSucess = false; }
                            }
                            else if (uCurBINStartTime == uHadBINStartTime)
                            {
                                // Equal starts are merged only when the row counts at offset 16
                                // differ; with equal counts the stored file is left as is and the
                                // result keeps its previous value.
                                if (BitConverter.ToInt32(listBufBIN[indexNewBinBuf], 16) != BitConverter.ToInt32(bufBINHave, 16))
                                {
                                    try
                                    {
                                        int dataCount = 0;
                                        // The file is patched in place; stream positions match
                                        // indexes in both buffers because both walks start at the
                                        // header length.
                                        FileStream stream = new FileStream(strBINAppendName, FileMode.OpenOrCreate, FileAccess.Write);
                                        BinaryWriter writer = new BinaryWriter(stream);
                                        writer.Seek(ConstClass.BIN_HEADER_LENGTH, SeekOrigin.Begin);
                                        for (int indexBufBin = ConstClass.BIN_HEADER_LENGTH; indexBufBin < listBufBIN[indexNewBinBuf].Length; indexBufBin += ConstClass.DataSize)
                                        {
                                            // Values past the stored length are appended from the
                                            // new buffer; they are not added to dataCount here but
                                            // come in through the end-time term below.
                                            if (indexBufBin >= bufBINHave.Length)
                                            {
                                                writer.Write(listBufBIN[indexNewBinBuf], indexBufBin, ConstClass.DataSize);
                                            }
                                            else
                                            {
                                                float dataBufHave = BitConverter.ToSingle(bufBINHave, indexBufBin);
                                                float dataBufNew = BitConverter.ToSingle(listBufBIN[indexNewBinBuf], indexBufBin);
                                                // A stored NaN with a numeric new value is
                                                // overwritten and counted; any other slot is skipped
                                                // by seeking one value ahead, which keeps the stream
                                                // aligned with indexBufBin.
                                                if (float.NaN.Equals(dataBufHave))
                                                {
                                                    if (!float.NaN.Equals(dataBufNew))
                                                    {
                                                        writer.Write(dataBufNew);
                                                        dataCount++;
                                                        continue;
                                                    }
                                                }
                                                writer.Seek(ConstClass.DataSize, SeekOrigin.Current);
                                            }
                                        }

                                        if (uCurBINEndTime >= uHadBINEndTime)
                                        {
                                            // When the new block reaches or passes the stored end,
                                            // the added-row count is the filled samples plus the
                                            // intervals from the stored end to the new end.
                                            dataCount = dataCount / lr5000settings.MeasItemCount + (int)((uCurBINEndTime - uHadBINEndTime) / lr5000settings.IntervalSec);
                                        }
                                        else
                                        { dataCount = dataCount / lr5000settings.MeasItemCount; }

                                        // The stored count plus the added rows goes to offset 16;
                                        // the end at offset 8 only moves when the new block ends
                                        // later.
                                        int allDataCount = BitConverter.ToInt32(bufBINHave, 16) + dataCount;
                                        writer.Seek(16, SeekOrigin.Begin);
                                        writer.Write(allDataCount);
                                        if (uCurBINEndTime > uHadBINEndTime)
                                        {
                                            writer.Seek(8, SeekOrigin.Begin);
                                            writer.Write(uCurBINEndTime);
                                        }
                                        writer.Flush();
                                        writer.Close();
                                        stream.Close();

                                        bSucess = true;
                                    }
                                    catch
                                    {
                                        bSucess = false;
                                    }
                                }
                            }
                            else if (uCurBINStartTime > uHadBINStartTime && uCurBINStartTime < uHadBINEndTime)
                            {
                                try
                                {
                                    int dataCount = 0;
                                    // Byte offset of the new start inside the stored body.
                                    // Example: 300 s after the stored start at 60 s intervals is 5
                                    // samples of MeasItemCount values.
                                    int indexBINHad = (int)((uCurBINStartTime - uHadBINStartTime) / lr5000settings.IntervalSec)
                                        * lr5000settings.MeasItemCount * ConstClass.DataSize;
                                    FileStream stream = new FileStream(strBINAppendName, FileMode.OpenOrCreate, FileAccess.Write);
                                    BinaryWriter writer = new BinaryWriter(stream);
                                    writer.Seek(ConstClass.BIN_HEADER_LENGTH + indexBINHad, SeekOrigin.Begin);
                                    for (int indexBufBin = ConstClass.BIN_HEADER_LENGTH; indexBufBin < listBufBIN[indexNewBinBuf].Length; indexBufBin += ConstClass.DataSize)
                                    {
                                        // Past the stored data the new values are appended and
                                        // counted; inside it only stored NaN slots are filled, as
                                        // in the equal-start case.
                                        if (indexBufBin + indexBINHad >= bufBINHave.Length)
                                        {
                                            writer.Write(listBufBIN[indexNewBinBuf], indexBufBin, ConstClass.DataSize);
                                            dataCount++;
                                        }
                                        else
                                        {
                                            float dataBufHave = BitConverter.ToSingle(bufBINHave, indexBufBin + indexBINHad);
                                            float dataBufNew = BitConverter.ToSingle(listBufBIN[indexNewBinBuf], indexBufBin);
                                            if (float.NaN.Equals(dataBufHave))
                                            {
                                                if (!float.NaN.Equals(dataBufNew))
                                                {
                                                    writer.Write(dataBufNew);
                                                    dataCount++;
                                                    continue;
                                                }
                                            }
                                            writer.Seek(ConstClass.DataSize, SeekOrigin.Current);
                                        }
                                    }
                                    dataCount = dataCount / lr5000settings.MeasItemCount;

                                    int allDataCount = BitConverter.ToInt32(bufBINHave, 16) + dataCount;
                                    // The count at offset 16 is rewritten only when at least one
                                    // whole row was added.
                                    if (dataCount > 0)
                                    {
                                        writer.Seek(16, SeekOrigin.Begin);
                                        writer.Write(allDataCount);
                                    }
                                    // The stored end moves out when the new block runs past it;
                                    // the start stays.
                                    if (uCurBINEndTime > uHadBINEndTime)
                                    {
                                        writer.Seek(8, SeekOrigin.Begin);
                                        writer.Write(uCurBINEndTime);
                                    }
                                    writer.Flush();
                                    writer.Close();
                                    stream.Close();
                                    bSucess = true;
                                }
                                catch
                                {
                                    bSucess = false;
                                }
                            }
                            else if (uCurBINStartTime >= uHadBINEndTime)
                            {
                                try
                                {
                                    int AddNaNCount = 0;
                                    FileStream stream = new FileStream(strBINAppendName, FileMode.OpenOrCreate, FileAccess.Write);
                                    BinaryWriter writer = new BinaryWriter(stream);
                                    // The new block starts exactly at the stored end: writing
                                    // begins over the stored last sample, so that shared sample
                                    // comes from the new buffer and is counted once through the
                                    // decrement below.
                                    if (uCurBINStartTime == uHadBINEndTime)
                                    {
                                        writer.Seek(bufBINHave.Length - ConstClass.DataSize * lr5000settings.MeasItemCount, SeekOrigin.Begin);
                                    }
                                    else if (((uCurBINStartTime - uHadBINEndTime) / lr5000settings.IntervalSec) == 1)
                                    {
                                        // A gap of exactly one interval: the new samples follow
                                        // directly with no padding.
                                        writer.Seek(bufBINHave.Length, SeekOrigin.Begin);
                                    }
                                    else
                                    {
                                        // Larger gaps are padded with (gap / interval - 1) NaN
                                        // samples. Example: stored end 600, new start 900,
                                        // interval 60 gives 4 samples, 4 × MeasItemCount NaN
                                        // values.
                                        AddNaNCount = (int)(((uCurBINStartTime - uHadBINEndTime) / lr5000settings.IntervalSec) - 1) * lr5000settings.MeasItemCount;
                                        writer.Seek(bufBINHave.Length, SeekOrigin.Begin);
                                    }
                                    for (int indexNaN = 0; indexNaN < AddNaNCount; indexNaN++)
                                    {
                                        writer.Write(float.NaN);
                                    }
                                    // Only the new body is written after the padding; the new
                                    // buffer's header is not copied.
                                    writer.Write(listBufBIN[indexNewBinBuf], ConstClass.BIN_HEADER_LENGTH, listBufBIN[indexNewBinBuf].Length - ConstClass.BIN_HEADER_LENGTH);

                                    // Row count is the sum of both; the start at offset 4 is kept
                                    // and the end moves to the new end.
                                    int allDataCount = BitConverter.ToInt32(listBufBIN[indexNewBinBuf], 16) + BitConverter.ToInt32(bufBINHave, 16);
                                    if (uCurBINStartTime == uHadBINEndTime)
                                    {
                                        allDataCount--;
                                    }
                                    writer.Seek(16, SeekOrigin.Begin);
                                    writer.Write(allDataCount);
                                    writer.Seek(8, SeekOrigin.Begin);
                                    writer.Write(uCurBINEndTime);

                                    writer.Flush();
                                    writer.Close();
                                    stream.Close();
                                    bSucess = true;
                                }
                                catch
                                { bSucess = false; }
                            }

                        }
                        else
                        {
                            if (WriteBufToDevice(strBINAppendName, listBufBIN[indexNewBinBuf])) { bSucess = true; }
                            else { bSucess = false; }
                        }
                    }
                    else
                    {
                        if (WriteBufToDevice(strBINAppendName, listBufBIN[indexNewBinBuf])) { bSucess = true; }
                        else { bSucess = false; }
                    }
                    if (!bSucess)
                    {
                        break;
                    }
                }
            }
            else
            {
                // No project file yet: the recording becomes run 0, and its INI and day files take
                // the suffix _000.
                string ININewFullNmae = FullName + "\\SET\\Module\\" + lr5000settings.SerialNumber.ToString() + "_000.ini";

                // Writes the project file with this recording as its only row, plus the folder
                // skeleton; nothing else is written if that fails.
                if (!CreateNewRepresentativeFile(strCoverRepresentativeFile, lr5000settings, inforecbase))
                {
                    return false;
                }
                // Day files are only written after the INI write succeeds.
                if(WriteBufToDevice(ININewFullNmae, bufINI))
                {
                    for (int indexNewBinBuf = 0; indexNewBinBuf < listBufBIN.Count; indexNewBinBuf++)
                    {
                        try
                        {
                            DateTime DateOneBuf = PublicMethods.ToDate(BitConverter.ToUInt32(listBufBIN[indexNewBinBuf], 4));
                            strBINAppendName = FullName + "\\Y" + DateOneBuf.ToString("yyyy", CultureInfo.InvariantCulture) + "_" + DateOneBuf.ToString("MM") + "\\D" + DateOneBuf.ToString("dd")
                                + "_" + lr5000settings.SerialNumber.ToString() + "_000.bin";
                            // The first failed write returns false; an exception while building
                            // the path, such as a buffer shorter than 8 bytes, is swallowed and
                            // the next buffer is tried.
                            if (!WriteBufToDevice(strBINAppendName, listBufBIN[indexNewBinBuf])) { return false; }
                        }
                        catch
                        {
                        }
                    }
                    return true;
                }
                return false;
            }
            return bSucess;
        }
        /// <summary>
        /// Adds the recording as a new run: the next free number from GetIdentificationNumber names
        /// the row, the INI and the day files. When the project file or the per-recording folder
        /// does not exist nothing is written and true is returned; false comes only from a failed
        /// append or a failed day-file write.
        /// </summary>
        public bool AppData(LR5000Settings lr5000settings, string FullName, InfoRecBase inforecbase, byte[] bufINI, List<byte[]> listBufBIN)
        {
            string strRepresentativeFile = FullName + PublicMethods.GetHrpExtension();
            string strBINAppendName = "";
            int numberNow = GetIdentificationNumber(strRepresentativeFile, lr5000settings.SerialNumber.ToString());
            string RunNumber = numberNow.ToString();
            // INI path of the new run; for example serial 123 and run 4 give
            // SET\Module\123_004.ini under FullName.
            string strINIFullName = FullName + "\\SET\\Module\\" + lr5000settings.SerialNumber.ToString() + "_" + RunNumber.PadLeft(3, '0') + ".ini";

            if (File.Exists(strRepresentativeFile) && Directory.Exists(FullName))
            {
                
                StringBuilder sbWrite = new StringBuilder();
                sbWrite.Append(lr5000settings.SerialNumber);
                sbWrite.Append(",");
                sbWrite.Append(RunNumber);
                sbWrite.Append(",");
                sbWrite.Append(lr5000settings.ModuleKind);
                sbWrite.Append(",");
                // Field 1 takes the new run number and field 3 takes MeasItemCount.
                sbWrite.Append(lr5000settings.MeasItemCount);
                sbWrite.Append(",");
                sbWrite.Append("\"" + lr5000settings.ModuleComment.Replace("\"", " ").Trim() + "\"");
                sbWrite.Append(",");
                sbWrite.Append(inforecbase.RecordID);
                sbWrite.Append(",");
                sbWrite.Append(PublicMethods.ToDate(inforecbase.StartTime).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture));
                sbWrite.Append("\r\n");

                // The append also applies the per-serial cap of fewer than 999 rows and recounts
                // the header; when it fails no INI or day file is written.
                if (AppenOneRepresentativeMessage(strRepresentativeFile, sbWrite.ToString(),lr5000settings.SerialNumber.ToString()))
                {
                    //Create the ini and bin file

                    WriteBufToDevice(strINIFullName, bufINI);
                    for (int indexBINBuf = 0; indexBINBuf < listBufBIN.Count; indexBINBuf++)
                    {
                            DateTime DateOneBuf;
                                try
                                {
                                    DateOneBuf = PublicMethods.ToDate(BitConverter.ToUInt32(listBufBIN[indexBINBuf], 4));
                                    strBINAppendName = FullName + "\\Y" + DateOneBuf.ToString("yyyy", CultureInfo.InvariantCulture) + "_" + DateOneBuf.ToString("MM") + "\\D" + DateOneBuf.ToString("dd")
                                        + "_" + lr5000settings.SerialNumber.ToString() + "_" + RunNumber.PadLeft(3, '0') + ".bin";
                                    // A failed day write returns false at once, leaving the row
                                    // and INI already written and skipping BackupHrpFile; an
                                    // exception while building a path is swallowed and the loop
                                    // goes on.
                                    if (!WriteBufToDevice(strBINAppendName, listBufBIN[indexBINBuf])) { return false; }
                                }
                                catch
                                {
                                }
                    }
                    // Called after all day files, with the project file that now holds the new
                    // row.
                    PublicMethods.BackupHrpFile(strRepresentativeFile);
                }
                else
                {
                    return false;
                }
            }
            return true;
        }
        /// <summary>
        /// 代表ファイル新しい代表ファイルを作る
        /// </summary>
        /// <param name="SerialNumber">機種の序列号</param>
        /// <param name="ModuleKind">機種タイプ</param>
        /// <param name="MeasItemCount">計測チャンヌル個数</param>
        /// <param name="ModuleComment">計測機器の情報</param>
        /// <param name="RecordID">コレクト番号</param>
        /// <param name="StartTime">開始時間</param>
        /// <param name="FullName">新しい代表ファイルの全名</param>
        /// <param name="bufINI">INIの内容</param>
        /// <param name="listBufBIN">BINファイル（一日ごとにファイルを作る）</param>
        /// <returns>true：成功／false：失敗</returns>
        public bool CreateData(string SerialNumber, string ModuleKind, string MeasItemCount,
            string ModuleComment,  string RecordID, string StartTime,
            string FullName, byte[] bufINI, List<byte[]> listBufBIN)
        {
            string StrFileBINFullName = "";
            // Per-recording folder: the project path without its extension, in the same folder;
            // dir\name.ext gives dir\name.
            string FolderName = Path.GetDirectoryName(FullName)+"\\"+Path.GetFileNameWithoutExtension(FullName);
            // When the project file is missing this is 0, the same run number the creating
            // overload writes into the first row, so the row and the file names agree.
            int numberNow = GetIdentificationNumber(FullName, SerialNumber);
            string RunNumber = numberNow.ToString();
            string strINIFullName = FolderName + "\\SET\\Module\\" + SerialNumber + "_" + RunNumber.PadLeft(3, '0') + ".ini";

            // The row is written while handling the first buffer, so an empty list writes no row,
            // yet the INI write and backup below still run and true is returned.
            for (int indexBufBin = 0; indexBufBin < listBufBIN.Count; indexBufBin++)
            {
                //追加行
                if (indexBufBin == 0) //entend one mssage
                {
                    // Existing project and folder: a row is appended for the new run, and the
                    // append result is not checked.
                    if (File.Exists(FullName) && Directory.Exists(FolderName))
                    {
                        StringBuilder sbWrite = new StringBuilder();
                        sbWrite.Append(SerialNumber);
                        sbWrite.Append(",");
                        sbWrite.Append(RunNumber);
                        sbWrite.Append(",");
                        sbWrite.Append(ModuleKind);
                        sbWrite.Append(",");
                        sbWrite.Append(MeasItemCount);
                        sbWrite.Append(",");
                       
                        sbWrite.Append("\"" + ModuleComment.Replace("\"", " ").Trim() + "\"");
                        sbWrite.Append(",");
                        sbWrite.Append(RecordID);
                        sbWrite.Append(",");
                        // StartTime is written as given, so it must already be yyyy-MM-dd HH:mm:ss
                        // text for the lookups by formatted time to find this row.
                        sbWrite.Append(StartTime);
                        sbWrite.Append("\r\n");
                        AppenOneRepresentativeMessage(FullName, sbWrite.ToString(), SerialNumber);
                    }
                    else
                    {
                        // Otherwise a new project file is made: the start text is parsed with the
                        // invariant culture and converted with PublicMethods.ToTime for the row,
                        // and the INI's uint values at 68 and 72 choose the day folders.
                        uint BinarytimeStart =  PublicMethods.ToTime(Convert.ToDateTime(StartTime, CultureInfo.InvariantCulture));
                        uint BinaryFStartTime = BitConverter.ToUInt32(bufINI, 68);
                        uint BinaryFEndTime = BitConverter.ToUInt32(bufINI, 72);
                        CreateNewRepresentativeFile(FullName, SerialNumber,ModuleKind, MeasItemCount,
                            ModuleComment, RecordID, BinarytimeStart,BinaryFStartTime, BinaryFEndTime);
                    }
                }

                //Create the bin file
                try
                {
                    DateTime DateOneBuf = PublicMethods.ToDate(BitConverter.ToUInt32(listBufBIN[indexBufBin], 4));
                    StrFileBINFullName = FolderName + "\\Y" + DateOneBuf.ToString("yyyy", CultureInfo.InvariantCulture) + 
                        "_" + DateOneBuf.ToString("MM") + "\\D" + DateOneBuf.ToString("dd") + "_" + SerialNumber + "_" + RunNumber.PadLeft(3, '0') + ".bin";
                    // The write result is not checked, and an exception while building the path
                    // skips that buffer.
                    WriteBufToDevice(StrFileBINFullName, listBufBIN[indexBufBin]);
                }
                catch
                {
                }
            }
            // The INI is written after the day files; its result is not checked and true is
            // returned regardless.
            WriteBufToDevice(strINIFullName, bufINI);
            PublicMethods.BackupHrpFile(FullName);
            return true;
        }

        /// <summary>
        /// 該当代表フォルダーで該当時間帯のbinファイルの内容取得
        /// </summary>
        /// <param name="bufINI">該当ファイル（INI）の内容</param>
        /// <param name="HrpFolder">代表フォルダー全名</param>
        /// <param name="SerialNumber">該当測定機器の序列号</param>
        /// <param name="TypeNumber">該当測定時間帯の回収番号</param>
        /// <param name="a_UBiginTime">該当時間帯の開始時間</param>
        /// <param name="a_UEndTime">該当時間帯の終了時間</param>
        /// <param name="IntervalSec">該当時間帯の記録間隔のタイプ</param>
        /// <returns>該当代表ファイルで該当時間帯の跨ぐ時間帯のbinファイルの内容</returns>
        public List<byte[]> GetPCBIN(byte[] bufINI, string HrpFolder, string SerialNumber, string TypeNumber, uint a_UBiginTime, uint a_UEndTime, ref int IntervalSec)
        {
            #region
            // Collects the stored day files of one run over a time range: one path per calendar
            // day from the begin time's day onward, with readable files added in day order and
            // missing ones skipped. IntervalSec receives the int at offset 12 of the last buffer
            // read and is left unchanged when none is found.
            List<byte[]> list = new List<byte[]>();
            // The loop runs days + 1 times, so when GetDays gives 0 exactly one file, the begin
            // time's day, is tried.
            int days = PublicMethods.GetDays(a_UBiginTime, a_UEndTime);
            DateTime tempDateTime = PublicMethods.ToDate(a_UBiginTime);
            for (int i = 0; i <= days; i++)
            {
                #region for循环，逐天把bin文件加入byte数组，并返回
                // Same pattern as the write methods: folder Y plus yyyy, underscore and MM, then D
                // plus dd, the serial and the run number padded to three digits.
                string tempBinFilePath = HrpFolder + "\\" + "Y" + tempDateTime.ToString("yyyy", CultureInfo.InvariantCulture) + 
                    "_" + tempDateTime.ToString("MM") + "\\D" + tempDateTime.ToString("dd") + "_" + SerialNumber + 
                    "_" + TypeNumber.PadLeft(3, '0') + ".bin";
                if (File.Exists(tempBinFilePath))
                {
                    byte[] tempByteArr = GetBuf(tempBinFilePath);
                    if (tempByteArr != null)
                    {
                        list.Add(tempByteArr);
                        // Overwritten by each buffer read, so the value from the last day found is
                        // the one returned.
                        IntervalSec = BitConverter.ToInt32(tempByteArr, 12);
                    }
                }
                // After the first day the time moves to the next midnight; only the date part is
                // used to build later paths.
                tempDateTime = tempDateTime.Date.AddDays(1);   
                #endregion                          
            }
            return list;
            #endregion
        }
    }
}
