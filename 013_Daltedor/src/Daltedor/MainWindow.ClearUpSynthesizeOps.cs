/*
 * Merges the source index files checked in a grid into one output index file and its companion
 * folder, whose path comes from a text box. After a chain of checks and two confirmations, it
 * reads each source index as Shift-JIS text, skips its first line and splits each row into seven
 * fields. For each row it then finds the module .ini file and a binary data file in the source's
 * companion folder. The first row processed creates the output. Every later row is either merged
 * into the output entry with the same module and matching fields 5 and 6, or appended as a new
 * entry with a fresh number. A progress window advances once per source file, and afterwards the
 * output path, a backup, the recent-folder list and the option XML file are updated.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Text;
using System.Text.RegularExpressions;

using System.Windows.Forms;

using System.Resources;
using System.Globalization;

using System.Threading;
using System.Xml.XPath;
using System.Xml.Xsl;

using Daltedor.OperationRecorder;

using ReadOrWriteXmlFile;


namespace Daltedor
{
		public partial class MainWindow : System.Windows.Forms.Form
		{
			
			/// <summary>
			/// 编集合并窗体操作
			/// </summary>
			public void OperationClearUpSynthesizeWindows()
			{
				// Holds the text of whichever warning is shown next and is reused by every check
				// and confirmation below.
				String WarningInformation_01 = String.Empty;
				// The resource strings hold the two-character sequences backslash r and backslash
				// n, which are turned into real line breaks here and for every message below.
				String WarningTitle = rm.GetString("Res_InvalidChildWindow").Replace("\\r\\n", "\r\n");
				// Created only after both confirmations, and disposed in the finally block that
				// closes the file loop.
				ClearUpProgressBar barFrm = null;
				
				// Folder that is recorded in the recently opened list after the merge; it is set
				// from the tree view selection or from the drive combo box.
				String rootDirName = null; //编集合并ファイル格納フォルダパス;
				// Full output index path. After validation it is both the refusal check against
				// the sources and the merge target for every row.
				String tmpHrppath1 = String.Empty;//""
				// Cleared when the output path equals one of the checked sources, which stops the
				// operation before anything is changed.
				Boolean f1_exist = true;
				// One helper instance reads file buffers, creates and appends output entries and
				// hands out entry numbers for every row of every source.
				OperationSmallRecorder osa = new OperationSmallRecorder();
				// Maps each checked source's full path to its file name. Only the keys drive the
				// merge loop, and the values are used only for counting.
				Dictionary<string, string> newdic = new Dictionary<string, string>();

				#region Determine whether or not to meet the specific conditions of the operation.
				//编集合并选择的编集ファイル判断
				DataTable dataTable = this.m_ClearUpSynthesize.m_ClearUpSynthesizeDataFileNameDataGridView.DataSource as DataTable;
				// A grid with no bound table or no rows stops with the same message that is shown
				// when nothing is checked.
				if (dataTable == null || dataTable.Rows.Count == 0)
				{
					WarningInformation_01 = rm.GetString("Res_OCUSynthesizeWindows01").Replace("\\r\\n", "\r\n");
					MessageBox.Show(WarningInformation_01, WarningTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning);
					return;
				}
				
				// GetFullPath returns either a path or one of the sentinel strings tested below,
				// checked in this order: empty, DirError, NameNull, NameError.
				tmpHrppath1 = PublicMethods.GetFullPath(this.m_ClearUpSynthesize.m_ClearUpSynthesizeFolderPathTextBox);//"编集末ファイル名"
				if (tmpHrppath1 == "")
				{
					WarningInformation_01 = rm.GetString("Res_OCUSynthesizeWindows02").Replace("\\r\\n", "\r\n");
					MessageBox.Show(WarningInformation_01, WarningTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning);
					return;
				}
				// Unlike the other checks, this message is a fixed English text and not a resource
				// string.
				if (tmpHrppath1 == "DirError")
				{
					MessageBox.Show("Path is Error", WarningTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning);
					return;
				}
				if (tmpHrppath1 == "NameNull")
				{
					WarningInformation_01 = rm.GetString("Res_OCUSynthesizeWindows03").Replace("\\r\\n", "\r\n");
					MessageBox.Show(WarningInformation_01, WarningTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning);
					return;
				}
				if (tmpHrppath1 == "NameError")
				{
					WarningInformation_01 = rm.GetString("Res_OCUCutWindows03").Replace("\\r\\n", "\r\n");
					MessageBox.Show(WarningInformation_01, WarningTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning);
					return;
				}
				// The folder name check and the file name check both reuse the resource message
				// shown for NameError.
				if (!PublicMethods.CheckFolderName(tmpHrppath1))
				{
					WarningInformation_01 = rm.GetString("Res_OCUCutWindows03").Replace("\\r\\n", "\r\n");
					MessageBox.Show(WarningInformation_01, WarningTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning);
					return;
				}
				if (!PublicMethods.CheckFileName(tmpHrppath1))
				{
					WarningInformation_01 = rm.GetString("Res_OCUCutWindows03").Replace("\\r\\n", "\r\n");
					MessageBox.Show(WarningInformation_01, WarningTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning);
					return;
				}
				//判断编集ファイル
				for (int j = 0; j < dataTable.Rows.Count; j++)
				{
				    // The check box column is compared as text, so only a cell whose string form
				    // is exactly True counts as selected.
				    if (dataTable.Rows[j]["ClearUpCheckBox"].ToString().Equals("True"))
				    {
				       // Dictionary.Add throws an ArgumentException if the same full path appears
				       // in two checked rows, because keys must be unique.
				       newdic.Add(dataTable.Rows[j]["FilePathName"].ToString(), dataTable.Rows[j]["FileName"].ToString());
				    }
				}
			
				// The output may not be one of the sources. Both sides are lowercased, so
				// C:\A.hrp2 as output with c:\a.HRP2 checked is refused.
				foreach (string key in newdic.Keys)
				{
					if (key.ToLower().Equals(tmpHrppath1.ToLower()))
					{
						f1_exist = false;
						break;
					}
				}
				if (!f1_exist)
				{
					WarningInformation_01 = rm.GetString("Res_OCUSynthesizeWindows05").Replace("\\r\\n", "\r\n");
					MessageBox.Show(WarningInformation_01, WarningTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning);
					return;
				}
				#endregion

                #region 判断输出文件是否是已存在的文件，如果存在，则删除;
				// The loop variable is not used, and each pass tests the output path. After a
				// successful delete, later passes find no file, so the question is asked once.
				// Answering No stops everything before any change.
				foreach (string hrpPath2 in newdic.Values)
				{
					if (File.Exists(tmpHrppath1))
					{
						WarningInformation_01 = rm.GetString("Res_OCUSynthesizeWindows06").Replace("\\r\\n", "\r\n");
						if (MessageBox.Show(WarningInformation_01, WarningTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.No)
						{
							return;
						}
						if (File.Exists(tmpHrppath1))
						{
							try
							{
								// Deletion errors are swallowed, and the companion folder is still
								// tried.
								File.Delete(tmpHrppath1);
							}
							catch { }
						}
						// The companion folder is the output path with .hrp2 removed, so
						// D:\out\m.hrp2 gives D:\out\m. It is deleted with all its contents, so
						// the merge starts without leftovers.
						if (Directory.Exists(tmpHrppath1.Replace(".hrp2","")))
						{
							try
							{
								Directory.Delete(tmpHrppath1.Replace(".hrp2",""), true);
							}
							catch { }
						}
					}
				}
				// This check comes after the overwrite step, which does nothing for an empty
				// dictionary, and it reuses the nothing-selected message.
				if (newdic.Values.Count == 0)
				{
					WarningInformation_01 = rm.GetString("Res_OCUSynthesizeWindows01").Replace("\\r\\n", "\r\n");
					MessageBox.Show(WarningInformation_01, WarningTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning);
					return;
				}
                #endregion

                #region 编集ファイル作成およびその配下ファイル作成

                WarningInformation_01 = rm.GetString("Res_OCUSynthesizeWindows08").Replace("\\r\\n", "\r\n");
				// Second confirmation. Answering No returns without merging, but an output file
				// and folder already deleted above stay deleted.
				if (MessageBox.Show(WarningInformation_01, WarningTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information) == DialogResult.No)
				{
					return;
				}
				if (this.m_ClearUpSynthesize.m_ClearUpSynthesizeDisplayFolderNameTreeView.SelectedNode == null)
				{
					// Without a selected tree node, the drive chosen in the combo box is taken,
					// for example "C:" from "C:\". This folder is later saved as the recently
					// opened folder.
					rootDirName = m_ClearUpSynthesize.m_ClearUpSynthesizeDriveNameComboBox.SelectedValue.ToString().TrimEnd('\\');
				}
				else
				{
					// The selected node's Name is taken as the folder path to remember.
					rootDirName = m_ClearUpSynthesize.m_ClearUpSynthesizeDisplayFolderNameTreeView.SelectedNode.Name.ToString();
				}

				//Displays a progress bar.
                WarningInformation_01 = rm.GetString("Res_OCUSynthesizeWindows09").Replace("\\r\\n", "\r\n");
                // The bar runs from 0 to 100 and is advanced once per source file.
                barFrm = new ClearUpProgressBar(100, WarningInformation_01, true);
				// Each file gets an integer share of the bar. An empty dictionary returned
				// earlier, so this cannot divide by zero. For example, 3 files give 33 each, so
				// the bar ends at 99.
				int prog = 100 / (newdic.Values.Count);
                {
                    #region ファイル一括ループ
                    // The main window is disabled while the loop runs and re-enabled in finally,
                    // even if a file operation throws.
                    this.Enabled = false;
                    try
                    {
                    // Sources are taken in dictionary order. Whichever row reaches the output
                    // first creates it and so becomes the output's first entry.
                    foreach (string hrpPath1 in newdic.Keys)
                    {
                        // A listed path that no longer exists is skipped, but it still advances
                        // the progress bar.
                        if (File.Exists(hrpPath1))
                        {
                            // The source index is opened read-only with read sharing and decoded
                            // with the Shift-JIS encoding.
                            FileStream fs = new FileStream(hrpPath1, FileMode.Open, FileAccess.Read, FileShare.Read);
                            StreamReader sr = new StreamReader(fs, ConstClass.Shiftjis);

                            // The first line is a header and is discarded.
                            sr.ReadLine();
                            string line = null;
                            while ((line = sr.ReadLine()) != null)
                            {
                                string[] values = null;

                                // Matches one double-quoted run, which may contain commas.
                                Regex r = new Regex(@"[\""][^\""]*[\""]");
                                MatchCollection mc = r.Matches(line);
                                // With exactly one quoted run, the run is removed before
                                // splitting, and its text, with quotes turned to spaces and
                                // trimmed, is placed in field 4. For example, A,5,x,2,"p,q",y,t
                                // splits as A,5,x,2,,y,t and field 4 becomes p,q. With no quoted
                                // run or several, the line is split on every comma.
                                if (mc.Count == 1)
                                {
                                    values = line.Replace(mc[0].Value, "").Split(',');
                                    values[4] = mc[0].Value.Replace("\"", " ").Trim();
                                }
                                else
                                {
                                    values = line.Split(',');
                                }

                                // Only rows of exactly seven fields are used; any other row is
                                // skipped without a message.
                                if (values != null && values.Length == 7)
                                { 
                                    #region モデルファイルの一時ファイル作成

                                    // Per-module files are named module_number with the number
                                    // padded to three digits. For example, module "A" with number
                                    // "5" becomes A_005.ini under SET\Module.
                                    string iniTmpFile = hrpPath1.Replace(".hrp2", "") + "\\SET\\Module\\" + values[0] + "_" + (values[1].PadLeft(3, '0')) + ".ini";
                                    byte[]  iniBuf= null;
                                    // If the module's .ini file is missing, the row is skipped and
                                    // the next line of the source is read.
                                    if (File.Exists(iniTmpFile))
                                    {
                                            iniBuf = osa.GetBuf(iniTmpFile);
                                    }
                                    else
                                        continue;
                                    
									// Two unsigned 32-bit values are read from byte offsets 68 and
									// 72 of the .ini buffer. The first is compared with the row's
									// time below, and both are passed to GetBinFilePath.
									uint buf2 = 0;
									uint buf3 = 0;
									uint buf4 = 0;

									buf2 = BitConverter.ToUInt32(iniBuf, 0 + 68);
									buf3 = BitConverter.ToUInt32(iniBuf, 0 + 72);
                                    // Field 6 is parsed as a date with the invariant culture, and
                                    // ToTime turns it into the same unsigned form as the .ini
                                    // values.
                                    buf4= PublicMethods.ToTime(Convert.ToDateTime(values[6],CultureInfo.InvariantCulture));

                                    #endregion

                                    #region バイナリファイルの一時ファイル作成
                                    byte[] buf = null;
                                    // GetBinFilePath returns relative folder parts that are joined
                                    // directly between the companion folder and the file name. The
                                    // first candidate that exists and reads to a non-null buffer
                                    // is used; if none does, the row is skipped.
                                    List<String> binFilelist = PublicMethods.GetBinFilePath(buf2, buf3);
                                    if (binFilelist == null || binFilelist.Count == 0)
                                    { continue; }
                                    for (int k = 0; k < binFilelist.Count; k++)
                                    { 
                                        String binTmpFile = hrpPath1.Replace(".hrp2", "") + binFilelist[k] + values[0] + "_" + (values[1].PadLeft(3, '0')) + ".bin";

                                        if (File.Exists(binTmpFile))
                                        {
                                            buf = osa.GetBuf(binTmpFile);
                                            if (buf != null)
                                            {
                                                break;
                                            }
                                        }
                                    }
                                    if (buf == null)
                                    { continue; }
                                    #endregion
                                    // The interval is read from byte 12 of the binary header, the
                                    // same slot the merge code below writes it to, so the initial
                                    // 1 is always overwritten.
                                    int tmpSampleRate = 1;
                                    tmpSampleRate = BitConverter.ToInt32(buf, 12);
                                    uint pinTime = 0;
                                    // If the first .ini value equals the row time, the time is
                                    // used as it is. Otherwise the row time is rounded up to the
                                    // next multiple of the interval; for example, 1003 with
                                    // interval 10 becomes 1010.
                                    if (buf2 == buf4)
                                    {
                                        pinTime = buf4;
                                    }
                                    else
                                    {
                                        while (buf4 % tmpSampleRate != 0)
                                        {
                                            buf4++;
                                        }
                                        pinTime = buf4;
                                    }
                                    // The destination folders are chosen with the aligned time and
                                    // the second .ini value, not with the first .ini value used to
                                    // find the source binary.
                                    List<String> dstBinfilelist = PublicMethods.GetBinFilePath(pinTime, buf3);



                                    #region ひとつ目の同期点ファイル
                                    // No output exists yet, so this row creates it. Its number is
                                    // reset to 0, so module A numbered 5 is written as A_000 and
                                    // its files are copied from A_005.
                                    if (!File.Exists(tmpHrppath1))
                                    {
                                        // The original number is kept to name the source binary
                                        // files.
                                        string tmpValues = values[1];
										values[1] = "0";

                                        String dstDirName = tmpHrppath1;


                                        // Creates the output index for this row before the .ini
                                        // file and the binary files are copied into its companion
                                        // folder.
                                        osa.CreateNewRepresentativeFile(dstDirName, values, dstBinfilelist);


                                        string iniTmpFile2 = dstDirName.Replace(".hrp2", "") + "\\SET\\Module\\" + values[0] + "_" + (values[1].PadLeft(3, '0')) + ".ini";

                                        
                                        // File.Copy without overwrite throws if the target .ini
                                        // already exists.
                                        File.Copy(iniTmpFile, iniTmpFile2);



                                        #region バイナリファイルの一時ファイル作成
             

                                        // Every destination folder is tried. A missing source
                                        // binary is skipped, and an existing target binary is
                                        // overwritten.
                                        for (int j = 0; j < dstBinfilelist.Count; j++)
                                        {
                                            String binTmpDstFile1 = hrpPath1.Replace(".hrp2", "") + dstBinfilelist[j] + values[0] + "_" + (tmpValues.PadLeft(3, '0')) + ".bin";

                                            String binTmpDstFile2 = dstDirName.Replace(".hrp2", "") + dstBinfilelist[j] + values[0] + "_" + (values[1].PadLeft(3, '0')) + ".bin";

                                            if (File.Exists(binTmpDstFile1))
                                            {
                                                File.Copy(binTmpDstFile1, binTmpDstFile2, true);
                                            }

                                        }

                                        #endregion

                                    }
                                    #endregion
                                    #region 以後の同期点ファイル
                                    else
                                    {
										 // Each later row reads the current output index again, so
										 // entries appended by earlier rows are taken into
										 // account.
										 List<String> deseExistList = new List<string>();

										 FileStream fs2 = new FileStream(tmpHrppath1, FileMode.Open, FileAccess.Read, FileShare.Read);
										 StreamReader sr2 = new StreamReader(fs2, ConstClass.Shiftjis);

										 // Skips the output's header line, as is done for sources.
										 sr2.ReadLine();

										 string line2;
                                        while ((line2 = sr2.ReadLine()) != null)
                                        {
											deseExistList.Add(line2);
                                        }
                                        // The output index is closed before any binary file is
                                        // touched or any row is appended to it.
                                        sr2.Close();
                                        fs2.Close();

										 // Each output row is parsed exactly like a source row.
										 // The search stops at the first entry with the same
										 // module and equal fields 5 and 6; if no entry matches,
										 // the row is appended when the last output row is
										 // reached.
										 for(int j=0;j<deseExistList.Count;j++)
										 {
											string[] values2 = null;

											Regex r2 = new Regex(@"[\""][^\""]*[\""]");
											MatchCollection mc2 = r2.Matches(deseExistList[j]);

											if (mc2.Count == 1)
											{
												values2 = deseExistList[j].Replace(mc2[0].Value, "").Split(',');

												values2[4] = mc2[0].Value.Replace("\"", " ").Trim();
											}
											else
											{
												values2 = deseExistList[j].Split(',');
											}

											
											 // Output rows without seven fields are passed over.
											 // If the last row is such a row, nothing is appended
											 // for this source row.
											 if(values2!=null&&values2.Length==7)
											 {
												// The module name in field 0 is compared exactly,
												// case included.
												if (values[0].Equals(values2[0]))
												{

													// Fields 5 and 6 must also match as text; only then
													// are the binary files merged into the existing
													// entry.
													if (values[5].Equals(values2[5]) && values[6].Equals(values2[6]))
													{
														#region バイナリファイルの結合

														// A separate helper instance writes the merged
														// buffers, while reads still go through osa.
														OperationSmallRecorder opsr = new OperationSmallRecorder();

														string standardParentDir1 = tmpHrppath1.Replace(".hrp2","");

														for (int k = 0; k < dstBinfilelist.Count; k++)
														{
															// The source file uses the row's own number, and the
															// target uses the number of the matched output
															// entry.
															String binTmpDstFile1 = hrpPath1.Replace(".hrp2", "") + dstBinfilelist[k] + values[0] + "_" + (values[1].PadLeft(3, '0')) + ".bin";

															String binTmpDstFile2 = standardParentDir1 + dstBinfilelist[k] + values[0] + "_" + (values2[1].PadLeft(3, '0')) + ".bin";

															if (File.Exists(binTmpDstFile1))
															{
																// When the target exists, the two time ranges decide
																// how the data are combined; otherwise the source is
																// copied in as the target.
																if (File.Exists(binTmpDstFile2))
																{
																	byte[] buf5 = osa.GetBuf(binTmpDstFile1);
																	byte[] buf6 = osa.GetBuf(binTmpDstFile2);

																	// If either buffer fails to read, this destination
																	// folder is skipped.
																	if (buf5 != null && buf6 != null)
																	{
																		// The start is at byte 4 and the end at byte 8, both
																		// unsigned. The branches below cover every source
																		// start: before the target start, equal to it,
																		// inside the target, or at or after the target end.
																		uint standardstartmsec = BitConverter.ToUInt32(buf6, 0 + 4);
																		uint standardendmsec = BitConverter.ToUInt32(buf6, 0 + 8);
																		uint startmsec = BitConverter.ToUInt32(buf5, 0 + 4);
																		uint endmsec = BitConverter.ToUInt32(buf5, 0 + 8);
																		// Field 3 gives the number of values per time step;
																		// every offset below multiplies steps by it and by
																		// DataSize.
																		int pdNum12 = int.Parse(values[3]);

                                                                        //ファイル結合

                                                                        if (startmsec < standardstartmsec && endmsec <= standardendmsec)
                                                                        {
                                                                            // The source starts first and ends no later than the
                                                                            // target, so the result spans from the source start
                                                                            // to the target end. For example, start 0, end 90
                                                                            // and interval 10 give 10 steps; with 2 values per
                                                                            // step and a DataSize of 4, that is 80 bytes after
                                                                            // the header.
                                                                            int samllEndBufLength = (((int)(((long)standardendmsec - (long)startmsec) / tmpSampleRate)) + 1) * pdNum12 * ConstClass.DataSize + ConstClass.BIN_HEADER_LENGTH;

                                                                            byte[] datalist = new byte[samllEndBufLength];


                                                                            // Every slot is filled with NaN first, so steps that
                                                                            // neither file covers read as empty.
                                                                            byte[] nanBytes = BitConverter.GetBytes(float.NaN);
                                                                            for (int c = ConstClass.BIN_HEADER_LENGTH; c < datalist.Length; c += ConstClass.DataSize)
                                                                            {
                                                                                Buffer.BlockCopy(nanBytes, 0, datalist, c, nanBytes.Length);
                                                                            }

                                                                            // No overlap: the source ends at or before the
                                                                            // target start, so both blocks are placed at their
                                                                            // own offsets and any gap between them stays NaN.
                                                                            if (endmsec <= standardstartmsec)
                                                                            {
                                                                                try
                                                                                {
                                                                                    // The header is written field by field: version at
                                                                                    // 0, header length at 2, start at 4, end at 8,
                                                                                    // interval at 12, data count at 16, data size at 20
                                                                                    // and a 16-bit 1 at 22.
                                                                                    byte[] vat = BitConverter.GetBytes(ConstClass.Version);
                                                                                    Buffer.BlockCopy(vat, 0, datalist, 0, vat.Length);
                                                                                    byte[] bufferHeaderLen = BitConverter.GetBytes(ConstClass.BIN_HEADER_LENGTH);
                                                                                    Buffer.BlockCopy(bufferHeaderLen, 0, datalist, 2, bufferHeaderLen.Length);
                                                                                    byte[] startMSecBuffer = BitConverter.GetBytes(startmsec);
                                                                                    Buffer.BlockCopy(startMSecBuffer, 0, datalist, 4, startMSecBuffer.Length);
                                                                                    byte[] endMSecBuffer = BitConverter.GetBytes(standardendmsec);
                                                                                    Buffer.BlockCopy(endMSecBuffer, 0, datalist, 8, endMSecBuffer.Length);
                                                                                    byte[] tmpSampleRateBuffer = System.BitConverter.GetBytes(tmpSampleRate);
                                                                                    Buffer.BlockCopy(tmpSampleRateBuffer, 0, datalist, 12, tmpSampleRateBuffer.Length);
                                                                                    // With no overlap, the merged count is the plain sum
                                                                                    // of both counts.
                                                                                    int pdDataCount = (BitConverter.ToInt32(buf6, 16)) + (BitConverter.ToInt32(buf5, 16));
                                                                                    byte[] pdDataCountBuffer = BitConverter.GetBytes(pdDataCount);
                                                                                    Buffer.BlockCopy(pdDataCountBuffer, 0, datalist, 16, pdDataCountBuffer.Length);
                                                                                    byte[] pdDataSizeBuffer = BitConverter.GetBytes(ConstClass.DataSize);
                                                                                    Buffer.BlockCopy(pdDataSizeBuffer, 0, datalist, 20, pdDataSizeBuffer.Length);
                                                                                    byte[] pdTypeBuffer = BitConverter.GetBytes((UInt16)1);
                                                                                    Buffer.BlockCopy(pdTypeBuffer, 0, datalist, 22, pdTypeBuffer.Length);

                                                                                    // Source data go right after the header, because the
                                                                                    // merged range starts at the source start.
                                                                                    Buffer.BlockCopy(buf5, (int)ConstClass.BIN_HEADER_LENGTH, datalist, (int)ConstClass.BIN_HEADER_LENGTH, buf5.Length - ConstClass.BIN_HEADER_LENGTH);


                                                                                    // This is the byte offset of the target data within
                                                                                    // the merged span. For example, the target starting
                                                                                    // 50 after the source with interval 10, 2 channels
                                                                                    // and 4 bytes gives 5 * 2 * 4 = 40.
                                                                                    int targetDataOffset = (((int)(((long)standardstartmsec - (long)startmsec) / tmpSampleRate)) * pdNum12) * ConstClass.DataSize;
                                                                                    Buffer.BlockCopy(buf6, (int)ConstClass.BIN_HEADER_LENGTH, datalist, targetDataOffset + ConstClass.BIN_HEADER_LENGTH, buf6.Length - ConstClass.BIN_HEADER_LENGTH);
                                                                                    // The merged buffer replaces the target file. Any
                                                                                    // exception while building or writing is swallowed,
                                                                                    // which leaves the target as it was.
                                                                                    opsr.WriteBufToDevice(binTmpDstFile2, datalist);
                                                                                }
                                                                                catch
                                                                                {
                                                                                }
                                                                            }
                                                                            else
                                                                            {
                                                                                // Overlap case: the same header is written except
                                                                                // the data count, which is set once the overlap is
                                                                                // resolved.
                                                                                byte[] vat = BitConverter.GetBytes(ConstClass.Version);
                                                                                Buffer.BlockCopy(vat, 0, datalist, 0, vat.Length);
                                                                                byte[] bufferHeaderLen = BitConverter.GetBytes(ConstClass.BIN_HEADER_LENGTH);
                                                                                Buffer.BlockCopy(bufferHeaderLen, 0, datalist, 2, bufferHeaderLen.Length);
                                                                                byte[] startMSecBuffer = BitConverter.GetBytes(startmsec);
                                                                                Buffer.BlockCopy(startMSecBuffer, 0, datalist, 4, startMSecBuffer.Length);
                                                                                byte[] endMSecBuffer = BitConverter.GetBytes(standardendmsec);
                                                                                Buffer.BlockCopy(endMSecBuffer, 0, datalist, 8, endMSecBuffer.Length);
                                                                                byte[] tmpSampleRateBuffer = System.BitConverter.GetBytes(tmpSampleRate);
                                                                                Buffer.BlockCopy(tmpSampleRateBuffer, 0, datalist, 12, tmpSampleRateBuffer.Length);
                                                                                byte[] pdDataSizeBuffer = BitConverter.GetBytes(ConstClass.DataSize);
                                                                                Buffer.BlockCopy(pdDataSizeBuffer, 0, datalist, 20, pdDataSizeBuffer.Length);
                                                                                byte[] pdTypeBuffer = BitConverter.GetBytes((UInt16)1);
                                                                                Buffer.BlockCopy(pdTypeBuffer, 0, datalist, 22, pdTypeBuffer.Length);

                                                                                try
                                                                                {
                                                                                    Buffer.BlockCopy(buf5, (int)ConstClass.BIN_HEADER_LENGTH, datalist, (int)ConstClass.BIN_HEADER_LENGTH, buf5.Length - ConstClass.BIN_HEADER_LENGTH);

                                                                                    // The overlap size in bytes counts both end points.
                                                                                    // For example, source 0..50 and target 30..90 with
                                                                                    // interval 10 overlap on 3 steps; with 2 values and
                                                                                    // 4 bytes, that is 24 bytes.
                                                                                    int overlapLength = ((((int)(((long)endmsec - (long)standardstartmsec) / tmpSampleRate)) + 1) * pdNum12) * ConstClass.DataSize;

                                                                                    // The target's part after the overlap is appended
                                                                                    // right after the source bytes. In the example,
                                                                                    // target data from time 60 on start at offset
                                                                                    // buf5.Length, which is time 60 in the merged span.
                                                                                    Buffer.BlockCopy(buf6, ConstClass.BIN_HEADER_LENGTH + overlapLength, datalist, buf5.Length, buf6.Length - ConstClass.BIN_HEADER_LENGTH - overlapLength);

                                                                                    int filledFromSourceCount = 0;
                                                                                    int targetValueCount = 0;
                                                                                    int sourceValueCount = 0;
                                                                                    int targetOffset = ConstClass.BIN_HEADER_LENGTH;
                                                                                    // Both offsets point at the first overlapping step:
                                                                                    // the target's first data slot, and the source slot
                                                                                    // lying overlapLength bytes before the source's end.
                                                                                    int sourceOffset = buf5.Length - overlapLength;

                                                                                    // Over the overlap, target values are kept and a target
                                                                                    // slot that is NaN is replaced by the source value. Non-empty values on
                                                                                    // each side are counted so that the data count can
                                                                                    // be corrected.
                                                                                    while (sourceOffset < buf5.Length)
                                                                                    {
                                                                                        float f1 = BitConverter.ToSingle(buf6, targetOffset);
                                                                                        float f2 = BitConverter.ToSingle(buf5, sourceOffset);
                                                                                        if (!float.NaN.Equals(f1))
                                                                                        {
                                                                                            targetValueCount++;
                                                                                            // A target value wins over the source value in the
                                                                                            // same slot.
                                                                                            Buffer.BlockCopy(buf6, targetOffset, datalist, sourceOffset, (int)ConstClass.DataSize);
                                                                                        }
                                                                                        if (!float.NaN.Equals(f2))
                                                                                        {
                                                                                            sourceValueCount++;
                                                                                        }

                                                                                        // Where the target slot is empty, a non-empty source
                                                                                        // value stays. The source bytes were already copied,
                                                                                        // so this write repeats them.
                                                                                        if (float.NaN.Equals(f1))
                                                                                        {
                                                                                            if (!float.NaN.Equals(f2))
                                                                                            {
                                                                                                filledFromSourceCount++;
                                                                                                Buffer.BlockCopy(buf5, sourceOffset, datalist, sourceOffset, (int)ConstClass.DataSize);
                                                                                            }
                                                                                        }
                                                                                        sourceOffset += ConstClass.DataSize;
                                                                                        targetOffset += ConstClass.DataSize;
                                                                                    }

                                                                                    // Value counts become step counts; for example, 6
                                                                                    // filled values with 2 values per step give 3.
                                                                                    filledFromSourceCount = filledFromSourceCount / pdNum12;
                                                                                    targetValueCount = targetValueCount / pdNum12;
                                                                                    sourceValueCount = sourceValueCount / pdNum12;

                                                                                    // Count equals the source count minus its steps in
                                                                                    // the overlap, plus the target count minus its steps
                                                                                    // in the overlap, plus the steps filled from the
                                                                                    // source.
                                                                                    int pdDataCount = (BitConverter.ToInt32(buf5, 16)) - sourceValueCount + (BitConverter.ToInt32(buf6, 16)) - targetValueCount + filledFromSourceCount;
                                                                                    byte[] pdDataCountBuffer = BitConverter.GetBytes(pdDataCount);
                                                                                    Buffer.BlockCopy(pdDataCountBuffer, 0, datalist, 16, pdDataCountBuffer.Length);

                                                                                    opsr.WriteBufToDevice(binTmpDstFile2, datalist);
                                                                                }
                                                                                catch
                                                                                {
                                                                                }
                                                                            }

                                                                        }
                                                                        else if (startmsec < standardstartmsec && endmsec > standardendmsec)
                                                                        {
                                                                            // The source covers the target on both sides, so the
                                                                            // source file simply replaces the target; the write
                                                                            // result is not acted on.
                                                                            if (!opsr.WriteBufToDevice(binTmpDstFile2, buf5))
                                                                            {
                                                                            }
                                                                        }
                                                                        else if (startmsec == standardstartmsec)
                                                                        {
                                                                            // Same start: nothing is done when both data counts
                                                                            // are equal; otherwise the target file is patched in
                                                                            // place.
                                                                            int pdDataCount1 = BitConverter.ToInt32(buf5, 16);
                                                                            int pdDataCount2 = BitConverter.ToInt32(buf6, 16);
                                                                            if (pdDataCount1 != pdDataCount2)
                                                                            {
                                                                                try
                                                                                {
                                                                                    int addedCount = 0;
                                                                                    // OpenOrCreate does not truncate, so every target
                                                                                    // byte that is not written keeps its value.
                                                                                    FileStream fs12 = new FileStream(binTmpDstFile2, FileMode.OpenOrCreate, FileAccess.Write);
                                                                                    BinaryWriter bw1 = new BinaryWriter(fs12);
                                                                                    // Writing starts at the first data slot, which lines
                                                                                    // up with the source's first slot because both files
                                                                                    // start at the same time.
                                                                                    bw1.Seek((int)ConstClass.BIN_HEADER_LENGTH, SeekOrigin.Begin);

                                                                                    for (int i = ConstClass.BIN_HEADER_LENGTH; i < buf5.Length; i += ConstClass.DataSize)
                                                                                    {
                                                                                        // Slots past the target's end are appended from the
                                                                                        // source without being counted; the time difference
                                                                                        // after the loop accounts for them.
                                                                                        if (i >= buf6.Length)
                                                                                        {
                                                                                            bw1.Write(buf5, i, (int)ConstClass.DataSize);
                                                                                        }
                                                                                        else
                                                                                        {
                                                                                            float ff1 = BitConverter.ToSingle(buf6, i);
                                                                                            float ff2 = BitConverter.ToSingle(buf5, i);

                                                                                            // A target NaN with a non-NaN source is filled and
                                                                                            // counted. Write(float) moves the position on by
                                                                                            // itself, so the skip below is not reached for that
                                                                                            // slot.
                                                                                            if (float.NaN.Equals(ff1))
                                                                                            {
                                                                                                if (!float.NaN.Equals(ff2))
                                                                                                {
                                                                                                    bw1.Write(ff2);
                                                                                                    addedCount++;
                                                                                                    continue;
                                                                                                }
                                                                                            }
                                                                                            // Otherwise the target slot is left as it is, and
                                                                                            // the position moves on by one slot.
                                                                                            bw1.Seek((int)ConstClass.DataSize, SeekOrigin.Current);
                                                                                        }
                                                                                    }


                                                                                    // When the source reaches at least the target end,
                                                                                    // the added count is the filled slots converted to steps
                                                                                    // plus the steps past the target end. Otherwise it is the number of
                                                                                    // filled slots converted to steps.
                                                                                    if (endmsec >= standardendmsec)
                                                                                    {
                                                                                        addedCount = addedCount / pdNum12 + (int)(((long)endmsec - (long)standardendmsec) / tmpSampleRate);
                                                                                    }
                                                                                    else
                                                                                    {
                                                                                        addedCount = addedCount / pdNum12;
                                                                                    }
                                                                                    // The new count is the target's count plus the added
                                                                                    // steps. For example, 4 filled values at 2 per step,
                                                                                    // with the source ending 20 after the target at
                                                                                    // interval 10, give 2 + 2 = 4 added.
                                                                                    int kdPdDataCount = (BitConverter.ToInt32(buf6, 16)) + addedCount;
																					// The header count at byte 16 is rewritten after the
																					// data.
																					bw1.Seek(16, SeekOrigin.Begin);
																					bw1.Write(kdPdDataCount);

																					// The header end moves only when the source ends
																					// later than the target.
																					if (endmsec > standardendmsec)
                                                                                    {
                                                                                        bw1.Seek(8, SeekOrigin.Begin);
                                                                                        bw1.Write(endmsec);
                                                                                    }

                                                                                    bw1.Flush();
                                                                                    bw1.Close();
                                                                                    fs12.Close();
                                                                                    f1_exist = true;
                                                                                }
                                                                                catch
                                                                                {
                                                                                    f1_exist = false;
                                                                                }
                                                                            }
                                                                        }

                                                                        else if (startmsec > standardstartmsec && startmsec < standardendmsec)
                                                                        {
                                                                            try
                                                                            {
                                                                                int addedCount = 0;
                                                                                // The source starts inside the target, so its first
                                                                                // slot maps to the target step where it begins. For
                                                                                // example, a target starting at 0 and a source
                                                                                // starting at 30, with interval 10, 2 values and 4
                                                                                // bytes, give an offset of 24 bytes.
                                                                                int standardbufOffset = ((int)(((long)(startmsec - standardstartmsec) / tmpSampleRate))) * pdNum12 * ConstClass.DataSize;

                                                                                FileStream fs12 = new FileStream(binTmpDstFile2, FileMode.OpenOrCreate, FileAccess.Write);
                                                                                BinaryWriter bw1 = new BinaryWriter(fs12);
                                                                                // The writer is placed at that slot, and the same
                                                                                // in-place fill as in the equal-start case follows.
                                                                                bw1.Seek((ConstClass.BIN_HEADER_LENGTH + standardbufOffset), SeekOrigin.Begin);


                                                                                for (int i = ConstClass.BIN_HEADER_LENGTH; i < buf5.Length; i += ConstClass.DataSize)
                                                                                {
                                                                                    // Unlike the equal-start case, slots past the target
                                                                                    // end are appended and counted here.
                                                                                    if (i + standardbufOffset >= buf6.Length)
                                                                                    {
                                                                                        bw1.Write(buf5, i, (int)ConstClass.DataSize);
                                                                                        addedCount++;
                                                                                    }
                                                                                    else
                                                                                    {
                                                                                        float ff1 = BitConverter.ToSingle(buf6, (i + standardbufOffset));
                                                                                        float ff2 = BitConverter.ToSingle(buf5, i);

                                                                                        if (float.NaN.Equals(ff1))
                                                                                        {
                                                                                            if (!float.NaN.Equals(ff2))
                                                                                            {
                                                                                                bw1.Write(ff2);
                                                                                                addedCount++;
                                                                                                continue;
                                                                                            }
                                                                                        }
                                                                                        bw1.Seek((int)ConstClass.DataSize, SeekOrigin.Current);
                                                                                    }

                                                                                }
                                                                                // Filled and appended values become steps, and the
                                                                                // header count changes only if at least one step was
                                                                                // added.
                                                                                addedCount = addedCount / pdNum12;
                                                                                int kdPdDataCount = (BitConverter.ToInt32(buf6, 16)) + addedCount;
                                                                                if (addedCount > 0)
                                                                                {
                                                                                    bw1.Seek(16, SeekOrigin.Begin);
                                                                                    bw1.Write(kdPdDataCount);
                                                                                }

                                                                                // The end time is raised only when the source
                                                                                // extends past the target.
                                                                                if (endmsec > standardendmsec)
                                                                                {
                                                                                    bw1.Seek(8, SeekOrigin.Begin);
                                                                                    bw1.Write(endmsec);
                                                                                }

                                                                                bw1.Flush();
                                                                                bw1.Close();
                                                                                fs12.Close();
                                                                                f1_exist = true;
                                                                            }
                                                                            catch
                                                                            {
                                                                                f1_exist = false;
                                                                            }
                                                                        }

                                                                        else if (startmsec >= standardendmsec)
                                                                        {
                                                                            try
                                                                            {
                                                                                // The source starts at or after the target end, so
                                                                                // its data are appended to the target file.
                                                                                int gapValueCount = 0;
                                                                                FileStream fs12 = new FileStream(binTmpDstFile2, FileMode.OpenOrCreate, FileAccess.Write);
                                                                                BinaryWriter bw1 = new BinaryWriter(fs12);
                                                                                // Touching ranges share one step. Writing starts at
                                                                                // the target's last step, the source's first step
                                                                                // overwrites it, and the count is reduced by one
                                                                                // below.
                                                                                if (startmsec == standardendmsec)
                                                                                {
                                                                                    bw1.Seek(buf6.Length - ConstClass.DataSize * pdNum12, SeekOrigin.Begin);
                                                                                }
                                                                                else
                                                                                {
                                                                                    // A gap of exactly one interval needs no filler.
                                                                                    // Otherwise the steps between the ranges are filled
                                                                                    // with NaN: target end 100, source start 130 and
                                                                                    // interval 10 give 2 empty steps, which is 4 NaN
                                                                                    // values at 2 per step. A gap below one interval
                                                                                    // gives a negative count, so no filler is written.
                                                                                    if (((int)(((long)startmsec - (long)standardendmsec) / tmpSampleRate)) == 1)
                                                                                    {
                                                                                        bw1.Seek(buf6.Length, SeekOrigin.Begin);
                                                                                    }
                                                                                    else
                                                                                    {
                                                                                        gapValueCount = (int)(((long)startmsec - (long)standardendmsec) / tmpSampleRate - 1) * pdNum12;
                                                                                        bw1.Seek(buf6.Length, SeekOrigin.Begin);
                                                                                    }
                                                                                }
                                                                                for (int q = 0; q < gapValueCount; q++)
                                                                                {
                                                                                    bw1.Write(float.NaN);
                                                                                }


                                                                                // The source's data, without its header, follow any
                                                                                // filler.
                                                                                bw1.Write(buf5, (int)ConstClass.BIN_HEADER_LENGTH, buf5.Length - ConstClass.BIN_HEADER_LENGTH);
                                                                                // The count is the sum of both counts, minus one for
                                                                                // the shared step when the ranges touch, and the end
                                                                                // becomes the source end.
                                                                                int kdPdDataCount = (BitConverter.ToInt32(buf5, 16)) + (BitConverter.ToInt32(buf6, 16));
                                                                                if (startmsec == standardendmsec) { kdPdDataCount -= 1; }

                                                                                bw1.Seek(16, SeekOrigin.Begin);
                                                                                bw1.Write(kdPdDataCount);
                                                                                bw1.Seek(8, SeekOrigin.Begin);
                                                                                bw1.Write(endmsec);
                                                                                bw1.Flush();
                                                                                bw1.Close();
                                                                                fs12.Close();
                                                                            }
                                                                            catch
                                                                            {
                                                                            }
                                                                        }
                                                                    }

                                                                }
                                                                //Do not have the same condition
                                                                else
                                                                {
                                                                    // Target missing: its folder is created and the
                                                                    // source binary is copied in under the matched
                                                                    // entry's number.
                                                                    System.IO.Directory.CreateDirectory(Path.GetDirectoryName(binTmpDstFile2));

                                                                    File.Copy(binTmpDstFile1, binTmpDstFile2, true);
                                                                }
                                                            }

														}//for binlist
                                                        #endregion

														// Only the first matching entry receives the merge,
														// and the search over output rows ends here.
														break;
													}
                                                    else
                                                    {
                                                        // Same module but different fields 5 or 6: a new
                                                        // entry is appended, but only once the last output
                                                        // row is reached without a match.
                                                        if (j == (deseExistList.Count - 1))
                                                        {

															int numYY = 0;
															// The source's own number is kept for finding its
															// files. The new entry gets the number
															// GetIdentificationNumber returns for this module in
															// the output.
															string tmpDese1 = values[1];

															values[1] = osa.GetIdentificationNumber(tmpHrppath1, values[0]).ToString();


															
															string ssRootPath = tmpHrppath1;

															StringBuilder okNewMsgRecd = new StringBuilder();
															for (numYY = 0; numYY < values.Length; numYY++)
															{

																okNewMsgRecd.Append(numYY == 4 ? "\"" + values[numYY] + "\"" : values[numYY]);

																// Fields are joined with commas and no trailing
																// comma after the seventh. Here field 4 is put back
																// in quotes, so any commas it holds survive.
																if (numYY != 6)
																{
																	okNewMsgRecd.Append(",");
																}
															}
															// The rebuilt line ends with CRLF and is handed to
															// the append call together with the module name.
															okNewMsgRecd.Append("\r\n");

															
															// Files are copied only when the row was appended.
															// The .ini takes the new number, and this copy
															// throws if a file with that name exists.
															if (osa.AppenOneRepresentativeMessage(tmpHrppath1, okNewMsgRecd.ToString(), values[0]))
															{
																string iniTmpFile1 = ssRootPath.Replace(".hrp2", "") + "\\SET\\Module\\" + values[0] + "_" + (values[1].PadLeft(3, '0')) + ".ini";

																File.Copy(iniTmpFile, iniTmpFile1);
																

																#region バイナリファイルの一時ファイル作成
																for (int ss = 0; ss < dstBinfilelist.Count; ss++)
																{
																	// Source binaries keep the old number, and targets
																	// take the new one. The target folder is created
																	// first, and an existing target is overwritten.
																	String binTmpDstFile1 = hrpPath1.Replace(".hrp2", "") + dstBinfilelist[ss] + values[0] + "_" + (tmpDese1.PadLeft(3, '0')) + ".bin";

																	String binTmpDstFile4 = ssRootPath.Replace(".hrp2", "") + dstBinfilelist[ss] + values[0] + "_" + (values[1].PadLeft(3, '0')) + ".bin";


																	if (File.Exists(binTmpDstFile1))
																	{
																		System.IO.Directory.CreateDirectory(Path.GetDirectoryName(binTmpDstFile4));

																		File.Copy(binTmpDstFile1, binTmpDstFile4, true);
																	}
																	
																}
																#endregion

															}
                                                        }
                                                    }
                                                }
                                                else
                                                {
                                                    // Different module: if no output row matched by the
                                                    // time the last row is reached, the source row is
                                                    // appended as a new entry, as in the branch above.
                                                    if (j == (deseExistList.Count - 1))
                                                    {
														int numYY = 0;
														string tmpFilePath1 = values[1];
															
														// A fresh number for this module in the output
														// replaces the row's number; the old one is kept to
														// find the source files.
														values[1] = osa.GetIdentificationNumber(tmpHrppath1, values[0]).ToString();
														
														#region source
														string ssRootPath = tmpHrppath1;

														// Builds the same line as the other append path,
														// with field 4 in quotes and a CRLF at the end.
														StringBuilder okNewMsgRecd = new StringBuilder();

														for (numYY = 0; numYY < values.Length; numYY++)
														{
															if (numYY == 4)
															{
																okNewMsgRecd.Append("\"" + values[numYY] + "\"");
															}
															else
															{
																okNewMsgRecd.Append(values[numYY]);
															}

															if (numYY != 6)
															{
																okNewMsgRecd.Append(",");
															}
														}

														okNewMsgRecd.Append("\r\n");

														
														// The .ini and binary files are copied only after a
														// successful append.
														if (osa.AppenOneRepresentativeMessage(tmpHrppath1, okNewMsgRecd.ToString(), values[0]))
														{
															string iniTmpFile1 = ssRootPath.Replace(".hrp2", "") + "\\SET\\Module\\" + values[0] + "_" + (values[1].PadLeft(3, '0')) + ".ini";

															File.Copy(iniTmpFile, iniTmpFile1);

															for (int ss = 0; ss < dstBinfilelist.Count; ss++)
															{
																String binTmpDstFile1 = hrpPath1.Replace(".hrp2", "") + dstBinfilelist[ss] + values[0] + "_" + (tmpFilePath1.PadLeft(3, '0')) + ".bin";

																// The target folder is the output's companion folder
																// plus the relative part up to its last backslash.
																string ssRootPath1 = ssRootPath.Replace(".hrp2", "") + dstBinfilelist[ss].Substring(0, dstBinfilelist[ss].LastIndexOf("\\"));
																String binTmpDstFile5 = ssRootPath.Replace(".hrp2", "") + dstBinfilelist[ss] + values[0] + "_" + (values[1].PadLeft(3, '0')) + ".bin";


																if (File.Exists(binTmpDstFile1))
																{
																	System.IO.Directory.CreateDirectory(ssRootPath1);

																	File.Copy(binTmpDstFile1, binTmpDstFile5, true);
																}


															}

														}
                                                        #endregion

                                                    }
                                                }
                                            }

                                        }
                                       
                                    }
                                    #endregion
                                }
                            }
                            // The source reader and stream are closed once all rows of this source
                            // are processed.
                            sr.Close();
                            fs.Close();
                        }
                        // A true return from ProgressStep ends the loop and leaves the remaining
                        // sources unmerged; the steps after the loop still run.
                        if (barFrm.ProgressStep(prog))
                        {
                            break;
                        }
                        // Pumps window messages so the progress form repaints, then pauses half a
                        // second per file.
                        Application.DoEvents();
                        Thread.Sleep(500);
                    }
                    #endregion
                    }
                    finally
                    {
                    // The window is re-enabled and the bar is closed even if an exception leaves
                    // the loop. Such an exception still propagates, and the steps below are
                    // skipped.
                    this.Enabled = true;
					barFrm.Dispose();
                    }
					// These steps run only when the loop ended normally or was stopped from the
					// progress bar.
					this.m_ClearUpSynthesize.m_ClearUpSynthesizeFolderPathTextBox.Text = tmpHrppath1;

					// The output index is backed up first. Then the recent-folder list, the option
					// XML file and the recent list bound to the view are refreshed, in that order.
					PublicMethods.BackupHrpFile(tmpHrppath1);
                    // rootDirName was fixed before the loop, from the tree selection or the drive.
                    SaveRecentlyOpenFolder(m_ClearUpSynthesize.m_ClearUpSynthesizeRecentlyOpenedFolderComboBox, rootDirName);
                    ReadWriteXml.WriteOptionSetXmlFile();
                    m_ClearUpSynthesize.BindRecent();
				}

                #endregion
			}
		}
}
