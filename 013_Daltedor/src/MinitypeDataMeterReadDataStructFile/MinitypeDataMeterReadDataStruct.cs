/*
 * Process-wide static state for reading data from meters. It holds the read-mode and reload flags,
 * the currently selected device, the file-naming settings, and the lists of connected devices and
 * per-record details. The nested structs that contain only static fields act as groups of globals,
 * so every caller reads and writes the same values. The structs with instance fields are row
 * types. Because ArrayList is untyped, each item comes back as object and must be cast to the
 * exact struct type that was added. Unboxing gives a copy, so changing that copy leaves the stored
 * item unchanged.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using Brilavel.LR5000.Comm.ClassLR5000Info;

namespace MinitypeDataMeterReadDataStructFile
{
	/// <summary>
	/// 数据读取的共通数据结构及状态标记
	/// </summary>
	internal class MinitypeDataMeterReadDataStruct
	{
        //
        //状态定义。
        //
        public struct MinitypeDataMeterReadStatesDataStruct
        {
            //数据读出开始设置结束标记，true：数据读出设置窗体关闭 false：数据读出设置窗体还未关闭。
            public static bool m_MinitypeDataMeterReadEnd = false; 

            //数据读取的状态：
            //true:ALL f:NEW or OLD（0：新数据 1：既存数据）
            public static bool m_MinitypeDataMeterReadDataAll = true;
            //true:NEW f:ALL or OLD（只有新数据）
            public static bool m_MinitypeDataMeterReadDataNewOnly = false; 
            //true:OLD f:ALL or NEW（只有既存数据）
            public static bool m_MinitypeDataMeterReadDataOldOnly = false; 

            //重新载入数据
            public static bool m_MinitypeDataMeterReadReLoad = false;

        };

        //显示登录设备名的仪器型名 通信号码（序列号） 附加信息。
        public struct MinitypeDataMeterReadShowEquipmentCheckedSelectStruct
        {
            //仪器型名。
            public static string m_strMinitypeDataMeterReadSelectModeName = "";
            //通信号码（序列号）。
            public static string m_strMinitypeDataMeterReadSelectSerialNumber = "";
            //附加信息。
            public static string m_strMinitypeDataMeterReadSelectMachineGenusComment = "";
        };

        //创建文件名的规则设定。
        public struct MinitypeDataMeterReadOldDeploy
        {
            /// <summary>
            /// Default naming mode is m_bByName. The three flags are plain independent bools, and
            /// nothing here stops more than one of them being true.
            /// </summary>
            public static bool m_bByOptions = false;
            public static bool m_bByName = true;
            public static bool m_bByNaming = false;
            /// <summary>
            /// Both file-name strings start empty, so code that reads them before they are assigned
            /// gets "" rather than null.
            /// </summary>
            public static string m_strMakeFileName = "";
            public static string m_strMakeOldFileName="";
            // 命名方式 默认 录取时间+录取仪器类别+附加信息
            public static int m_strNamingOption1 = 6;
            /// <summary>
            /// The three naming options default to 6, 6 and 5. Despite the str prefix they are
            /// ints.
            /// </summary>
            public static int m_strNamingOption2 = 6;
            public static int m_strNamingOption3 = 5;
            /// <summary>
            /// The save folder starts empty, and nothing in this class fills it in.
            /// </summary>
            public static string m_strNamingSaveFolder = "";
            /// <summary>
            /// The graph starts out shown by default.
            /// </summary>
            public static bool m_bGraphShow = true;
        };

        //
        //联机后设备登录数据结构。
        //
        public struct MinitypeDataMeterReadEquipmentConnectDataStruct
        {
            //仪器型名。通信号码。附加信息。UI上的选择状态。
            public string m_strEquipmentModelName;
            /// <summary>
            /// The serial number is stored as a string, so leading zeros or letters are kept as
            /// they were read.
            /// </summary>
            public string m_strEquipmentSerialNumber;
            public string m_strEquipmentMachineGenusComment;
        };
        /// <summary>
        /// A shared untyped list, created once when the type is initialised. Items must be unboxed
        /// to the struct type that was stored, and a cast to any other type throws
        /// InvalidCastException.
        /// </summary>
        public static ArrayList m_ArrayListMinitypeDataMeterReadEquipmentConnectStruct = new ArrayList();

        //
        //联机后设备信息数据结构（ＡＢＳ数据和ＵＩ数据）。
        //
        public struct MinitypeDataMeterReadShowEquipmentDataABSStruct
        {
            //仪器型名。
            public string m_strMinitypeDataMeterReadSelectModeName;
            //通信号码。
            public string m_strMinitypeDataMeterReadSelectSerialNumber;
            //附加信息。
            public string m_strMinitypeDataMeterReadSelectMachineGenusComment;
            //数据是否读出，0：新数据 1：既存数据。
            public int m_iRecMode; 
            //选择新数据中是否有未读的数据。
            public bool m_bMinitypeDataMeterReadSelectNewDataIsReaded;
            //CH1是否使用。
            public bool m_bMinitypeDataMeterReadSelectUseCH1;
            //CH2是否使用。
            public bool m_bMinitypeDataMeterReadSelectUseCH2;
            //记录ID。
            public string m_strMinitypeDataMeterReadSelectRecordID;
            //开始测定时刻，例：2005/08/26 14:54:00。
            public DateTime m_strMinitypeDataMeterReadSelectStartYYYYMMDD;
            //CH1附加信息
            public string m_strMinitypeDataMeterReadSelectCH1Comment;
            //CH2附加信息
            public string m_strMinitypeDataMeterReadSelectCH2Comment;
            //CH1测量单位
            public string m_strMinitypeDataMeterReadSelectCH1Unit;
            //CH2测量单位
            public string m_strMinitypeDataMeterReadSelectCH2Unit;
            //记录间隔，有：1秒 5秒 10秒 30秒 01分 02分 05分 10分 20分 30分 01小时 02小时 03小时 06小时 12小时 24小时。
            public string m_strMinitypeDataMeterReadSelectRegisterInterval;
            //Iｎｔｅｒｖａｌ的选择号码
            public int m_iMinitypeDataMeterReadSelectIntervalIndex;
            //Iｎｔｅｒｖａｌ的选择号码对应的秒数
            public int m_iMinitypeDataMeterReadSelectIntervalSec;
            //开始测定时刻，例：2005/08/26 14:54:00。
            public DateTime m_strMinitypeDataMeterReadSelectStartYYYYMMDD_HHMMSS;
            //通信取出数据第一笔时刻，例：2005/08/26 14:54:10。
            public DateTime m_strMinitypeDataMeterReadSelectFirstYYYYMMDD_HHMMSS;
            //结束测定时刻，例：2005/08/26 14:54:00。
            public DateTime m_strMinitypeDataMeterReadSelectEndYYYYMMDD_HHMMSS;
            //记录次数。
            public int m_iMinitypeDataMeterReadSelectRegisterTimes;
            //所赋创建数据文件名。
            public string m_strNewDataName;
            //新建文件保存路径
            public string m_strNewDataPath;
        };
        /// <summary>
        /// A shared list for detailed record rows. Entries are boxed structs, so edits must be
        /// written back into the list to take effect.
        /// </summary>
        public static ArrayList m_ArrayListMinitypeDataMeterReadDataABSStruct = new ArrayList();

        /// <summary>
        /// A typed list of InfoRecBase, shared by all users of this class. It starts empty.
        /// </summary>
        public static List<InfoRecBase> m_ListInfoRecBase = new List<InfoRecBase>();
        /// <summary>
        /// A typed list of LR5000Settings that starts empty. It is separate from settingList below
        /// even though the element type is the same.
        /// </summary>
        public static List<LR5000Settings> m_ListLR5000Settings = new List<LR5000Settings>();

        /// <summary>
        /// One LR5000Settings instance, created when the type is initialised and shared. Callers
        /// that change it change it for everyone.
        /// </summary>
        public static LR5000Settings recSetting = new LR5000Settings();

        /// <summary>
        /// A second untyped list, separate from the ArrayLists above. Clearing one does not clear
        /// the others.
        /// </summary>
        public static ArrayList dataInfoList = new ArrayList();
        public static List<InfoRecBase> infoRecBaseList = new List<InfoRecBase>();
        /// <summary>
        /// This duplicates the element type of m_ListLR5000Settings but is a different list object.
        /// </summary>
        public static List<LR5000Settings> settingList = new List<LR5000Settings>();

        //
        //将数据排序结构。
        //
        public struct MinitypeDataMeterReadShowEquipmentTaxisStruct
        {
            //true：升序 false：降序
            public static bool m_bEquipmentTypeNmaeTaxis;//仪器型名
            /// <summary>
            /// Both sort flags are static bools that are never assigned here, so they start false.
            /// </summary>
            public static bool m_bEquipmentMachineGenusTaxis;//通信号码
        };

        //即时取出信息结构
        public struct ImmediateReadStruct
        {
            //仪器型名。通信号码。附加信息。UI上的选择状态。
            public string m_strEquipmentModelName;
            /// <summary>
            /// Instance fields default to null, false, 0 or DateTime.MinValue when the struct is
            /// created with new or default.
            /// </summary>
            public string m_strEquipmentSerialNumber;
            public string m_strEquipmentMachineGenusComment;
            /// <summary>
            /// This is a bool, whereas the ABS struct uses m_iRecMode (0 or 1) for the same
            /// new-or-existing distinction.
            /// </summary>
            public bool m_bDataIsReaded;
            public bool m_bUseCH1;
            public bool m_bUseCH2;
            public string m_strRecordID;
            /// <summary>
            /// This field holds a DateTime even though its name has a str prefix.
            /// </summary>
            public DateTime m_strStartYYYYMMDD;
            public string m_strCH1Comment;
            public string m_strCH2Comment;
            public string m_strCH1Unit;
            public string m_strCH2Unit;
            /// <summary>
            /// The interval is kept as text here, not as an index or a count of seconds.
            /// </summary>
            public string m_strRegisterInterval;
            /// <summary>
            /// The start time is kept separately from m_strStartYYYYMMDD, and nothing here keeps
            /// the two equal.
            /// </summary>
            public DateTime m_strStartYYYYMMDD_HHMMSS;
            public DateTime m_strEndYYYYMMDD_HHMMSS;
            /// <summary>
            /// The number of records, stored as an int.
            /// </summary>
            public int m_iRegisterTimes;
        };

        /// <summary>
        /// The shared list for immediate-read rows. Its items are boxed ImmediateReadStruct values
        /// once added.
        /// </summary>
        public static ArrayList m_ArrayListImmediateReadStruct = new ArrayList();
    }
}
