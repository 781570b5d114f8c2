/*
 * Saves and loads the application's general option settings as an XML file in a settings folder
 * next to the per-user local app-data path, and checks whether a per-device settings file exists.
 * WriteOptionSetXmlFile copies the shared static option groups and the three recent-folder lists
 * from DataStruct into an OptionSetXml object and serializes it. ReadOptionSetXmlFile reverses the
 * same mapping, writing back into those static fields and appending to the same lists. If the file
 * is missing, locked or unreadable, it loads hard-coded defaults and returns false, so false from
 * a read means "defaults in place" and no dialog is shown. Write failures show a modal error
 * dialog and return false.
 */
using System;
using System.Windows.Forms;
using System.IO;
using System.Xml;
using System.Xml.Serialization;
using System.Text;
using System.Runtime.InteropServices;



using DataStructFile; 


namespace ReadOrWriteXmlFile 
{
	//读写XML文件类。 
	internal partial class ReadWriteXml
	{

		/// <summary>
		/// CSIDL folder id passed to SHGetFolderPath to get the user's documents folder, which is
		/// the base of the default paper file path.
		/// </summary>
		private const int CSIDL_PERSONAL = 0x0005;      // My Documents
		/// <summary>
		/// Win32 call that writes the resolved folder path into the caller's StringBuilder; every
		/// caller sizes it at 1024 characters and reads it back with ToString.
		/// </summary>
		[DllImport("shfolder.dll", CharSet = CharSet.Auto)]
		private static extern int SHGetFolderPath(IntPtr hwndOwer, int nFolder, IntPtr hToken, int dwFlags, StringBuilder lpszPath);


		//写入通用设置参数XML文件
		public static bool WriteOptionSetXmlFile()
		{

			string strControlPanelPath = Application.LocalUserAppDataPath;
			string strControlPanelFilePath = strControlPanelPath.Substring(0, strControlPanelPath.LastIndexOf(Path.DirectorySeparatorChar));
			strControlPanelFilePath = strControlPanelFilePath + @"\LR5000Setings";

			//探测文件夹是否存在
			if (false == Directory.Exists(strControlPanelFilePath))
			{
				// A folder that has just been created cannot hold common.xml yet, so the lock
				// probe in the else branch is skipped.
				Directory.CreateDirectory(strControlPanelFilePath);
				strControlPanelFilePath = strControlPanelFilePath + @"\common.xml";
			}
			else 
			{
			    strControlPanelFilePath = strControlPanelFilePath + @"\common.xml";
			    //探测验证文件是否存在并且是否存在打开的可能
			    if (true == File.Exists(strControlPanelFilePath))
			    {
				    // Opens with FileShare.None as a probe: if another process has the file open,
				    // the constructor throws here and the save stops before FileMode.Create below
				    // truncates the existing file.
				    try
				    {
					    // 尝试打开文件
					    FileStream mStreamReader  = new FileStream(strControlPanelFilePath, FileMode.Open, FileAccess.Read, FileShare.None);
					    mStreamReader.Close();
				    }
				    catch (Exception ex)
				    {
					    //错误提示
					    Daltedor.IOptionSetSaveError mLowVoltage = new Daltedor.IOptionSetSaveError();

					    // The exception text is set before ShowErrorNews and the modal ShowDialog;
					    // the method then returns false without writing anything.
					    mLowVoltage.m_strErrorNews = ex.Message.ToString();


					    mLowVoltage.ShowErrorNews();

					    mLowVoltage.ShowDialog();

					    return false;
				    }
			    }
			}
				


			// Transfer object that XmlSerializer writes; its fields mirror the DataStruct fields
			// one to one.
			OptionSetXml mOptionSetXml = new OptionSetXml();

			XmlSerializer mXmlSerializer = new XmlSerializer(typeof(OptionSetXml));

			// FileMode.Create truncates an existing file or creates a new one. The stream is
			// opened before the try, so an exception from this constructor reaches the caller
			// instead of the error dialog.
			FileStream mStreamWriter  = new FileStream( strControlPanelFilePath, FileMode.Create);

			try
			{
				//文件版本信息
				mOptionSetXml.EditionNews = "100";
				// Invariant culture keeps the timestamp independent of the user's regional
				// settings; month and day have no leading zero and hours use the 24-hour clock.
				string mFormat = "yyyy-M-d HH:mm:ss";
				DateTime mNow = DateTime.Now;
				mOptionSetXml.FileDate = mNow.ToString(mFormat, System.Globalization.CultureInfo.InvariantCulture);
				// First group, from OptionSetReadMeansDataStruct. Adding a setting needs a line
				// here, a line in the read mapping, and a line in each of the three default blocks
				// in ReadOptionSetXmlFile.
				mOptionSetXml.PaperFilePath = DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath; 
				mOptionSetXml.bMinitypeEveryLastNoumenonPaperFileSave = DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave;
				mOptionSetXml.iPaperFileNameEnactment = DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment;
				mOptionSetXml.iFileNameOne = DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne;
				mOptionSetXml.iFileNameTwo = DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo;
				mOptionSetXml.iFileNameThree = DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree;
				mOptionSetXml.bMinitypeIsAutoReadData = DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeIsAutoReadData;
				mOptionSetXml.bReadDataIsDesignatePaperFileNameAndFileName = DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsDesignatePaperFileNameAndFileName;
				mOptionSetXml.bReadDataIsAutoShowGraph = DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsAutoShowGraph;
				
				// Second group, from OptionSetParticularSetingDataStruct, mapped the same way.
				mOptionSetXml.bIsAllAlongStakeoutNotifyIcon = DataStruct.OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon;
				mOptionSetXml.bIsAutoJumpStartCU =DataStruct.OptionSetParticularSetingDataStruct.m_bIsAutoJumpStartCU;
				mOptionSetXml.bStakeoutUSB = DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutUSB;
				mOptionSetXml.bStakeoutCOM = DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutCOM;
				mOptionSetXml.iCOM = DataStruct.OptionSetParticularSetingDataStruct.m_iCOM;
				mOptionSetXml.bMinitypeSetMenuSuperadditionFunction = DataStruct.OptionSetParticularSetingDataStruct.m_bMinitypeSetMenuSuperadditionFunction;

				//最近打开文件夹(加工数据)
				for (int i = 0; i < DataStruct.m_ArrayListRecentOpenFolderWithProcessingData.Count; i++)
				{
					// The new DataStruct instance is replaced at once by the cast list element.
					// Each pass also creates a fresh OptionSetXml item, so every entry added to
					// the serialized list is a distinct object.
					DataStruct.RecentOpenFolderWithProcessingData mRecentOpenFolderWithProcessingData = new DataStruct.RecentOpenFolderWithProcessingData();
					mOptionSetXml.mRecentOpenFolderWithProcessingData = new OptionSetXml.RecentOpenFolderWithProcessingData();
					mRecentOpenFolderWithProcessingData = (DataStruct.RecentOpenFolderWithProcessingData)DataStruct.m_ArrayListRecentOpenFolderWithProcessingData[i];
					mOptionSetXml.mRecentOpenFolderWithProcessingData.strRecentOpen = mRecentOpenFolderWithProcessingData.m_strRecentOpen;
					// Items are appended in list order, and the read loop adds them back in the
					// same order.
					mOptionSetXml.m_RecentOpenFolderWithProcessingDataArrayList.Add(mOptionSetXml.mRecentOpenFolderWithProcessingData);
				}
				//最近打开文件夹(加工数据)(右侧)
				for (int i = 0; i < DataStruct.m_ArrayListRecentOpenFolderWithProcessingDataRight.Count; i++)
				{
					DataStruct.RecentOpenFolderWithProcessingDataRight mRecentOpenFolderWithProcessingDataRight = new DataStruct.RecentOpenFolderWithProcessingDataRight();
					mOptionSetXml.mRecentOpenFolderWithProcessingDataRight = new OptionSetXml.RecentOpenFolderWithProcessingDataRight();
					mRecentOpenFolderWithProcessingDataRight = (DataStruct.RecentOpenFolderWithProcessingDataRight)DataStruct.m_ArrayListRecentOpenFolderWithProcessingDataRight[i];
					mOptionSetXml.mRecentOpenFolderWithProcessingDataRight.strRecentOpen = mRecentOpenFolderWithProcessingDataRight.m_strRecentOpen;
					mOptionSetXml.m_RecentOpenFolderWithProcessingDataArrayListRight.Add(mOptionSetXml.mRecentOpenFolderWithProcessingDataRight);
				}

				//最近打开文件夹(读取数据)
				for (int i = 0; i < DataStruct.m_ArrayListRecentOpenFolderWithViewData.Count; i++)
				{
					DataStruct.RecentOpenFolderWithViewData mRecentOpenFolderWithViewData = new DataStruct.RecentOpenFolderWithViewData();
					mOptionSetXml.mRecentOpenFolderWithViewData = new OptionSetXml.RecentOpenFolderWithViewData();
					mRecentOpenFolderWithViewData = (DataStruct.RecentOpenFolderWithViewData)DataStruct.m_ArrayListRecentOpenFolderWithViewData[i];
					mOptionSetXml.mRecentOpenFolderWithViewData.strRecentOpen = mRecentOpenFolderWithViewData.m_strRecentOpen;
					mOptionSetXml.m_RecentOpenFolderWithViewDataArrayList.Add(mOptionSetXml.mRecentOpenFolderWithViewData);
				}

				// Serializes the whole object graph in one call; any field type that XmlSerializer
				// cannot handle throws here and ends in the error dialog.
				mXmlSerializer.Serialize(mStreamWriter, mOptionSetXml); //写入XML
				mStreamWriter.Close();
			}
			catch (Exception ex)
			{
				//错误提示
				Daltedor.IOptionSetSaveError mLowVoltage = new Daltedor.IOptionSetSaveError();

				mLowVoltage.m_strErrorNews = ex.Message.ToString();


				mLowVoltage.ShowErrorNews();

				mLowVoltage.ShowDialog();

				// The error path returns false after the dialog closes; the finally block still
				// runs first and releases the stream.
				return false;
			}
			finally
			{
				// Runs on both the success and error paths, so the file handle is released even
				// when serialization throws; closing an already closed FileStream has no effect.
				mStreamWriter.Close();
			}
			// True only when serialization finished without an exception.
			return true;
		}


		//读取通用设置参数XML文件
		public static bool ReadOptionSetXmlFile()
		{
			string strControlPanelPath = Application.LocalUserAppDataPath;
			string strControlPanelFilePath = strControlPanelPath.Substring(0, strControlPanelPath.LastIndexOf(Path.DirectorySeparatorChar));
			// Same base path as the write, but folder and file name are joined in one step because
			// reading never creates the folder.
			strControlPanelFilePath = strControlPanelFilePath + @"\LR5000Setings\common.xml";

			
		    //探测验证文件是否存在
		    if (false == File.Exists(strControlPanelFilePath))
			{
			   //给读写参数一个初始值
				StringBuilder pathBuilder = new StringBuilder(1024);
				// Missing file: the paper path defaults to the documents folder plus "\DataMini".
				SHGetFolderPath(IntPtr.Zero, CSIDL_PERSONAL, IntPtr.Zero, 0, pathBuilder);
				DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath = pathBuilder.ToString()+@"\DataMini";
				DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave = false;
				// Default numeric settings: enactment 0, file-name values 6, 6 and 3, COM 0. The
				// same values are repeated in the two later default blocks, and all three must be
				// kept in step.
				DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment = 0;
				DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne = 6;
				DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo = 6;
				DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree = 3;
				DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeIsAutoReadData = true;
				DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsDesignatePaperFileNameAndFileName = false;
				DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsAutoShowGraph = true;

				DataStruct.OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon = true;
				DataStruct.OptionSetParticularSetingDataStruct.m_bIsAutoJumpStartCU = false;
				DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutUSB = true;
				DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutCOM = false;
				DataStruct.OptionSetParticularSetingDataStruct.m_iCOM = 0;

				DataStruct.OptionSetParticularSetingDataStruct.m_bMinitypeSetMenuSuperadditionFunction = false;

				// False here means defaults were loaded, not that an error was reported; the
				// recent-folder lists are left untouched.
				return false;
			}
		    else
			{
			    // 尝试打开文件
			    try
			    {
				    // Same exclusive-open probe as in the write; a file held open elsewhere falls
				    // through to the default block below.
				    FileStream mStreamReader  = new FileStream(strControlPanelFilePath, FileMode.Open, FileAccess.Read, FileShare.None);
				    mStreamReader.Close();
			    }
			    catch (Exception)
			    {
				    //给读写参数一个初始值
					StringBuilder pathBuilder = new StringBuilder(1024);
					SHGetFolderPath(IntPtr.Zero, CSIDL_PERSONAL, IntPtr.Zero, 0, pathBuilder);
					DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath = pathBuilder.ToString()+@"\DataMini";
					DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave = false;
					DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment = 0;
					DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne = 6;
					DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo = 6;
					DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree = 3;
					DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeIsAutoReadData = true;
					DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsDesignatePaperFileNameAndFileName = false;
					DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsAutoShowGraph = true;
					
					DataStruct.OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon = true;
					DataStruct.OptionSetParticularSetingDataStruct.m_bIsAutoJumpStartCU = false;
					DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutUSB = true;
					DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutCOM = false;
					DataStruct.OptionSetParticularSetingDataStruct.m_iCOM = 0;

					DataStruct.OptionSetParticularSetingDataStruct.m_bMinitypeSetMenuSuperadditionFunction = false;

					// A locked file ends the same way as a missing one: defaults and false.
					return false;

			    }
			}
	
			OptionSetXml mOptionSetXml;

			XmlSerializer mXmlSerializer;

			// Starts as null so the catch block can tell whether the stream was ever opened.
			FileStream myFileStream = null;

			try
			{
				mXmlSerializer = new XmlSerializer(typeof(OptionSetXml));

				myFileStream = new FileStream(strControlPanelFilePath, FileMode.Open);

				XmlReaderSettings mReaderSettings = new XmlReaderSettings();
				// Ignoring DTDs and clearing the resolver stops the reader from processing a DTD
				// or fetching external resources referenced by the file.
				mReaderSettings.DtdProcessing = DtdProcessing.Ignore;
				mReaderSettings.XmlResolver = null;
				using (XmlReader mXmlReader = XmlReader.Create(myFileStream, mReaderSettings))
				{
					// Malformed XML or an unexpected root element throws here, and control goes to
					// the catch block, which loads defaults.
					mOptionSetXml = (OptionSetXml)mXmlSerializer.Deserialize(mXmlReader);
				}

				// Disposing the XmlReader does not close a stream it did not open by default, so
				// the stream is closed explicitly here.
				myFileStream.Close();
			    
				// Copies back in the same field order as the write; a setting that is missing from
				// the XML takes whatever value OptionSetXml gives it, not the defaults used above.
				DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath = mOptionSetXml.PaperFilePath;
				DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave = mOptionSetXml.bMinitypeEveryLastNoumenonPaperFileSave;
				DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment = mOptionSetXml.iPaperFileNameEnactment;
				DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne = mOptionSetXml.iFileNameOne;
				DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo = mOptionSetXml.iFileNameTwo;
				DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree = mOptionSetXml.iFileNameThree;
				DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeIsAutoReadData = mOptionSetXml.bMinitypeIsAutoReadData;
				DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsDesignatePaperFileNameAndFileName = mOptionSetXml.bReadDataIsDesignatePaperFileNameAndFileName;
				DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsAutoShowGraph = mOptionSetXml.bReadDataIsAutoShowGraph;
				
				DataStruct.OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon = mOptionSetXml.bIsAllAlongStakeoutNotifyIcon;
				DataStruct.OptionSetParticularSetingDataStruct.m_bIsAutoJumpStartCU = mOptionSetXml.bIsAutoJumpStartCU;
				DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutUSB = mOptionSetXml.bStakeoutUSB;
				DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutCOM = mOptionSetXml.bStakeoutCOM;
				DataStruct.OptionSetParticularSetingDataStruct.m_iCOM = mOptionSetXml.iCOM;
				DataStruct.OptionSetParticularSetingDataStruct.m_bMinitypeSetMenuSuperadditionFunction = mOptionSetXml.bMinitypeSetMenuSuperadditionFunction;

				//最近打开文件夹(加工数据)
				for (int i = 0; i < mOptionSetXml.m_RecentOpenFolderWithProcessingDataArrayList.Count; i++)
				{
					DataStruct.RecentOpenFolderWithProcessingData mRecentOpenFolderWithProcessingData = new DataStruct.RecentOpenFolderWithProcessingData();
					// Each ArrayList element is cast back to its item type; a new DataStruct entry
					// is appended after any entries already in the shared list.
					mOptionSetXml.mRecentOpenFolderWithProcessingData = (OptionSetXml.RecentOpenFolderWithProcessingData)mOptionSetXml.m_RecentOpenFolderWithProcessingDataArrayList[i];
					mRecentOpenFolderWithProcessingData.m_strRecentOpen = mOptionSetXml.mRecentOpenFolderWithProcessingData.strRecentOpen;
					DataStruct.m_ArrayListRecentOpenFolderWithProcessingData.Add(mRecentOpenFolderWithProcessingData);
				}
				//最近打开文件夹(加工数据)(右侧)
				for (int i = 0; i < mOptionSetXml.m_RecentOpenFolderWithProcessingDataArrayListRight.Count; i++)
				{
					DataStruct.RecentOpenFolderWithProcessingDataRight mRecentOpenFolderWithProcessingDataRight = new DataStruct.RecentOpenFolderWithProcessingDataRight();
					// Right-side processing-data folders, handled the same way.
					mOptionSetXml.mRecentOpenFolderWithProcessingDataRight = (OptionSetXml.RecentOpenFolderWithProcessingDataRight)mOptionSetXml.m_RecentOpenFolderWithProcessingDataArrayListRight[i];
					mRecentOpenFolderWithProcessingDataRight.m_strRecentOpen = mOptionSetXml.mRecentOpenFolderWithProcessingDataRight.strRecentOpen;
					DataStruct.m_ArrayListRecentOpenFolderWithProcessingDataRight.Add(mRecentOpenFolderWithProcessingDataRight);
				}

				//最近打开文件夹(读取数据)
				for (int i = 0; i < mOptionSetXml.m_RecentOpenFolderWithViewDataArrayList.Count; i++)
				{
					DataStruct.RecentOpenFolderWithViewData mRecentOpenFolderWithViewData = new DataStruct.RecentOpenFolderWithViewData();
					// View-data folders, handled the same way.
					mOptionSetXml.mRecentOpenFolderWithViewData = (OptionSetXml.RecentOpenFolderWithViewData)mOptionSetXml.m_RecentOpenFolderWithViewDataArrayList[i];
					mRecentOpenFolderWithViewData.m_strRecentOpen = mOptionSetXml.mRecentOpenFolderWithViewData.strRecentOpen;
					DataStruct.m_ArrayListRecentOpenFolderWithViewData.Add(mRecentOpenFolderWithViewData);
				}
			
			}
			catch (Exception)
			{
				// Closes only if the FileStream constructor succeeded; otherwise there is nothing
				// to release.
				if (myFileStream != null)
				{
					myFileStream.Close();
				}

                //给读写参数一个初始值
				StringBuilder pathBuilder = new StringBuilder(1024);
				// Third copy of the defaults. It overwrites only the option fields, and any
				// recent-folder entries already appended before the exception stay in the lists.
				SHGetFolderPath(IntPtr.Zero, CSIDL_PERSONAL, IntPtr.Zero, 0, pathBuilder);
				DataStruct.OptionSetReadMeansDataStruct.m_strPaperFilePath = pathBuilder.ToString()+@"\DataMini";
				DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeEveryLastNoumenonPaperFileSave = false;
				DataStruct.OptionSetReadMeansDataStruct.m_iPaperFileNameEnactment = 0;
				DataStruct.OptionSetReadMeansDataStruct.m_iFileNameOne = 6;
				DataStruct.OptionSetReadMeansDataStruct.m_iFileNameTwo = 6;
				DataStruct.OptionSetReadMeansDataStruct.m_iFileNameThree = 3;
				DataStruct.OptionSetReadMeansDataStruct.m_bMinitypeIsAutoReadData = true;
				DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsDesignatePaperFileNameAndFileName = false;
				DataStruct.OptionSetReadMeansDataStruct.m_bReadDataIsAutoShowGraph = true;
				
				DataStruct.OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon = true;
				DataStruct.OptionSetParticularSetingDataStruct.m_bIsAutoJumpStartCU = false;
				DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutUSB = true;
				DataStruct.OptionSetParticularSetingDataStruct.m_bStakeoutCOM = false;
				DataStruct.OptionSetParticularSetingDataStruct.m_iCOM = 0;

				DataStruct.OptionSetParticularSetingDataStruct.m_bMinitypeSetMenuSuperadditionFunction = false;

				// Any exception during the load ends here, so callers get false and a usable
				// default state.
				return false;

			}
			
            // True only when the file was opened, deserialized and fully copied into DataStruct.
            return true;
    
		}

		/// <summary>
		/// 新增的设备参数设置。查找到设备配置文件存在与不存在
		/// </summary>
		/// <param name="strSerial">查询特定的设备串号</param>
		/// <returns>存在回复，不存在不回复</returns>
		public static bool FindMinitypeDataMenterSetXmlFile(string strSerial)
		{
			//文件路径的设置和备份
			string strControlPanelPath = Application.LocalUserAppDataPath;
			// Device files live in a fixed subfolder under the same version-independent base path
			// as common.xml.
			string strControlPanelFilePath = strControlPanelPath.Substring(0, strControlPanelPath.LastIndexOf(Path.DirectorySeparatorChar));
			strControlPanelFilePath = strControlPanelFilePath + @"\LR5000Setings\Module\LR5000";

			//先生成文件名的公共部分
			string strFilePathOne = strControlPanelFilePath;
			// The file name is "SET_" plus the serial plus ".xml"; for strSerial "A12" the file
			// checked is "...\SET_A12.xml".
			strFilePathOne+=@"\SET_";
			strFilePathOne+=strSerial;
			strFilePathOne+=@".xml";
			//探测验证文件是否存在
			if (true == File.Exists(strFilePathOne))
			{
				// Checks existence only; the file is not opened or parsed, so a locked or corrupt
				// file still returns true.
				return true;
			}
			return false;
		}

	}
}
