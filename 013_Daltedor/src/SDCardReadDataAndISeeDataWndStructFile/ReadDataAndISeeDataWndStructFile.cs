/*
 * Holds the shared state for reading recorder data from an SD card and for the data-viewing
 * window, as static lists and static fields that any code can reach without an instance. Nothing
 * here has behavior: the constructors are empty, and nested structs with only static fields act as
 * named groups of globals, so creating one stores nothing. Per-record and per-entry values live in
 * the instance fields of ISDCardReadDataStruct and ISeeDataWndDataStruct. Because every list and
 * flag is static, all callers share the same values, and the defaults hold only until first
 * assigned.
 */
using System;
using System.Collections;
using System.Collections.Generic;

using Brilavel.LR5000.Comm;
using Brilavel.LR5000.Comm.ClassLR5000Info;
namespace SDCardReadDataAndISeeDataWndStructFile
{
   class SDCardReadDataStruct
    {
       public SDCardReadDataStruct()
       {
       }

       /// <summary>
       /// Each ArrayList holds its elements as object, so a struct added to one is boxed. Reading
       /// it back with a cast gives a copy, and a change to that copy reaches the list only if it
       /// is assigned back at its index.
       /// </summary>
       public static System.Collections.ArrayList m_SDCReadPcSetFileNameStructArray = new ArrayList();
       public static System.Collections.ArrayList m_SDCReadShowNewStructArray1 = new ArrayList();
       public static System.Collections.ArrayList m_SDCReadCheckedDataStructArray = new ArrayList();
       public static System.Collections.ArrayList m_SDCReadCompletReadStructArray = new ArrayList();
       public static System.Collections.ArrayList m_ArrayListDataContent = new ArrayList();

       /// <summary>
       /// These are defaults for saving read data: the true flags and the naming options 6, 6 and 5
       /// hold until code assigns them. Being static, they persist across every read in the
       /// process.
       /// </summary>
       public struct ISDCardReadDataSaveStateStruct
       {
           public static bool m_boolSDCReadSaveOtherFolderState = true;
           public static bool m_boolSDCReadByOptionState = true;
           public static bool ISDCRAppintFileControlEffect = false;
           public static bool m_bSaveByMultyFile = true;
           public static int m_intSDCReadNamingOption1 = 6;
           public static int m_intSDCReadNamingOption2 = 6;
           public static int m_intSDCReadNamingOption3 = 5;
           public static string m_strSDCReadSavedFolder = "";
           public static string m_strSDCReadSavedFileName = "";
           public static bool m_boolSDCReadReReadAllDataState = false;
           public static bool m_bSDCReadGraphShow = true;
           public static string m_strSDCReadNewFileName = "";
           public static string m_strSDCReadNewFilePath = "";
       }

        /// <summary>
        /// Its single static flag is shared by every reader; it starts false and nothing here
        /// resets it between reads.
        /// </summary>
        public struct ISDCardReadStatesDataStruct
        {
            public static bool m_boolSDCReadDataIsReadEnd = false;
        }

        public struct ISDCardReadSaveFilePath
        {
            public static string m_strNewDataName = "";
            public static string m_strNewDataPath = "";
        }

       /// <summary>
       /// m_strStartTime has no initializer, so unlike the other strings here it is null until
       /// assigned.
       /// </summary>
       public struct ISCardReadDataReadedDataStruct
       {
           public static int m_iRecordID = 0;
           public static string m_strStartTime;
           public static bool m_bIsReadEnd = false;
           public static string m_strSDCReadSelectModeName = "";
           public static string m_strSDCReadSelectSerialNumber = "";
           public static string m_strSDCReadSelectMachineGenusComment = "";
       }

   /// <summary>
   /// Instance form of the save settings, with one field per element of the layout described below.
   /// The three selection modes are booleans, while the naming options and the read-again and graph
   /// flags are strings, so they differ in type from the static fields in
   /// ISDCardReadDataSaveStateStruct.
   /// </summary>
   public struct ISDCardReadDataSaveStateRecStruct
   {
       public string m_strSerialNumber;
       public string m_strLastRecordID;
       public string m_strLastFileName;
       public bool m_bByOptions;
       public bool m_bByName;
       public bool m_bByNaming;
       public string m_strNamingOption1;
       public string m_strNamingOption2;
       public string m_strNamingOption3;
       public string m_strSaveFolder;
       public string m_strReadAgain;
       public string m_strGraphShow;
       public string m_strStartYYYYMMDD_HHMMSS;
   }

    

    //    <root>
    //         <SerialNumber> Serial </SerialNumber>
    //         <LastRecordID>RecordID||0</LastRecordID>
    //         <LastFileName>FileName</LastFileName>
    //         <ByOptions>0/1||0</ByOptions>
    //         <ByName>0/1||0</ByName>
    //         <ByNaming>0/1||0</ByNaming>
    //         <NamingOptions>
    //                <Option1>0~7||0</Option1>
    //                <Option2>0~7||0</Option2>
    //                <Option3>0~7||0</Option3>
    //         </NamingOptions>
    //         <SaveFolder>Path</SaveFolder>
    //         <ReadAgain>On/Off||On</ReadAgain>
    //         <GraphShow>On/Off||On</GraphShow>
    //         <StartTime>YYYYMMDD_HHMMSS</StartTime>
    //</root>
       public struct ISDCardReadDataStruct
        {
            /// <summary>
            /// The record ID is held as a string. Because this is a struct, copying it copies the
            /// List references, so both copies share the same received-data and info lists. The
            /// DateTime fields stay DateTime.MinValue until set.
            /// </summary>
            public string m_iSDCReadRecordID;
            public string m_strSDCReadDataType;
            public string m_strSDCReadDataComment;
            public string m_strSDCReadDataSerial;
            public string m_strSDCReadDataCHInfo1;
            public string m_strSDCReadDataCHInfo2;
            public string m_strSDCReadDataTimeInterval;
            public bool m_boolSDCReadDataCH1Enabled;
            public bool m_boolSDCReadDataCH2Enabled;
            public bool m_boolSDCReadDataIsReaded;
            public string m_strSaveOneNewFileName;
            public string m_StrSaveOneNewFilePath;
            public List<ClassRecvedRecordData> m_receivedRecordDatas;
            public LR5000Settings m_lsSetting;
            public List<InfoRecBase> m_aryInfoRecoedDataList;
            public bool m_bReLoad;
            public uint m_iRegisterTimes;
            public string m_strStartYYYYMMDD;
            public DateTime m_datStartYYYYMMDD_HHMMSS;
            public DateTime m_datFirstYYYYMMDD_HHMMSS;
            public DateTime m_datEndYYYYMMDD_HHMMSS;

            public int m_iRecMode;


            


        }

    }

    class SeeDataWndDataStruct
    {
        public SeeDataWndDataStruct()
        {
        }
        /// <summary>
        /// Like the reading lists, these are static, so every view window reads and fills the same
        /// collections, and they keep their contents until cleared.
        /// </summary>
        public static System.Collections.ArrayList m_ISeeViewDataShowNewStructArray = new ArrayList();
        public static System.Collections.ArrayList m_ISeeViewDataShowAllStructArray = new ArrayList();
        public static System.Collections.ArrayList m_ISeeViewDataShowSummaryDataTypeStructArray = new ArrayList();
        public static System.Collections.ArrayList m_ISeeViewDataShowSummaryDataNameStructArray = new ArrayList();
        public static System.Collections.ArrayList m_ISeeViewDataShowSummaryDataSerialStructArray = new ArrayList();
        public static System.Collections.ArrayList m_ISeeViewDataShowSummaryDataCommentStructArray = new ArrayList();
        public static System.Collections.ArrayList m_ISeeViewDataShowSummaryStartTimeStructArray = new ArrayList();


        public struct ISeeDataWndDataStruct
        {
            //	<root>
            //				<Type> Name </Type>
            //				<Serial> Serial </Serial>
            //				<Comment> Comment </Comment>
            //				<AllFilePath>AllFilePath</AllFilePath>
            //	</root>

            public string m_strISeeViewDataType;
            public string m_strISeeViewDataSerial;
            public string m_strISeeViewDataComment;
            public string m_strISeeViewDataAllFilePath;
            /// <summary>
            /// Unlike the four instance strings above, these selection fields are static, so one
            /// selection is shared across all entries rather than stored per entry. The index
            /// defaults to 0 and the strings to null.
            /// </summary>
            public static string m_strISeeFindCheckAllFilePath;
            public static string m_strISeeViewDataSelectedAllFilePath;
            public static string m_strISeeViewDataSelectedFirstFileName;
            public static int m_iIseeViewDataSelectFirstFileIndex;

            
        }

        public struct ISeeDataWndStatesDataStruct
        {
            public static bool m_boolISeeViewDataIsAllReaded = false;
        }
    }
}
