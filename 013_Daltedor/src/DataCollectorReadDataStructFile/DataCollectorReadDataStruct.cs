using System;
using System.Collections.Generic;
using System.Collections;
using Brilavel.LR5000.Comm;

namespace DataCollectorReadDataStructFile
{
    /// <summary>
    /// Shared state for the data collector, kept entirely in static fields, so every user of this
    /// class sees the same lists and flags.
    /// </summary>
    class DataCollectorReadDataStruct
    {
        #region "成员变量"
        /// <summary>
        /// 存储机器相关的数据列表
        /// </summary>
        public static ArrayList m_ArrayListDataCollectorReadEquipmentConnectStruct = new ArrayList();

        /// <summary>
        /// 记录相关数据列表
        /// </summary>
        public static ArrayList m_ArrayListDataCollectorReadDataAbstractStruct = new ArrayList();
        /// <summary>
        /// 缓存相关的数据
        /// </summary>
        public static ArrayList m_ArrayListReadDataTmpStruct = new ArrayList();
        /// <summary>
        /// 已经读出的数据结构
        /// </summary>
        public static ArrayList m_ArrayListReadCompletedStruct = new ArrayList();
        #endregion


        #region "传递状态量数据结构"
        /// <summary>
        /// 传递状态量数据结构
        /// </summary>
        public struct DataCollectorReadStatesDataStruct
        {
            /// <summary>
            /// 数据采集器是否已经读取完成
            /// </summary>
            public static bool m_DataCollectorReadEnd;
        }
        #endregion

        #region "数据机器显示时鼠标选择的行数"
        /// <summary>
        /// 数据机器显示时鼠标选择的行数
        /// </summary>
        public struct DataCollectorReadShowEquipmentCheckedSelectStruct
        {
            /// <summary>
            /// 选择机种的名称
            /// </summary>
            public static string m_strDataCollectorReadSelectModeName = "";
            /// <summary>
            /// 选择序列号
            /// </summary>
            public static string m_strDataCollectorReadSelectSerialNumber = "";
            /// <summary>
            /// 选择MACHINE DATA GENUS
            /// </summary>
            public static string m_strDataCollectorReadSelectMachineGenusComment = "";
            /// <summary>
            /// 读数据是否结束
            /// </summary>
            public static bool m_bReadEnd = false;
        }
        #endregion

        #region "机器显示时的排序"
        /// <summary>
        /// 机器显示时的排序
        /// </summary>
        public struct DataCollectorReadShowEquipmentTaxisStruct
        {
            /// <summary>
            /// 是否按机种名称排序
            /// </summary>
            public static bool m_bEquipmentTypeNmaeTaxis = false;
            /// <summary>
            /// 是否按MACHINE DATA GENUS排序
            /// </summary>
            public static bool m_bEquipmentMachineGenusTaxis;
        }
        #endregion

        #region "记录老数据关键项的组合"
        /// <summary>
        /// 记录老数据关键项的组合
        /// </summary>
        public struct DataCollectorReadOldDeploy
        {

            /// <summary>
            /// 按时间分割
            /// </summary>
            public static bool m_bSaveByMultyFile = true;

            /// <summary>
            /// 选项保存
            /// </summary>
            public static bool m_bSaveByOptions = true;

            /// <summary>
            /// 记录方式1选项
            /// </summary>
            public static int m_strNamingOption1 = 6;
            /// <summary>
            /// 记录方式2选项
            /// </summary>
            public static int m_strNamingOption2 = 6;
            /// <summary>
            /// 记录方式3选项
            /// </summary>
            public static int m_strNamingOption3 = 5;
            /// <summary>
            /// 保存文件的路径
            /// </summary>
            public static string m_strNamingSaveFolder = "";
            /// <summary>
            /// 单独文件命名名称
            /// </summary>
            public static string m_strSingleFileName = "";

            /// <summary>
            /// 是否要画图设置
            /// </summary>
            public static bool m_bGraphShow = true;
        }
        #endregion

        #region "读数据所存数据的路径"

        /// <summary>
        /// 读数据所存数据的路径
        /// </summary>
        public struct DataCollectorReadSaveFilePath
        {

            /// <summary>
            /// 临时文件夹名称
            /// </summary>
            public static string m_strNewDataName = "";
            /// <summary>
            /// 临时文件路径名称
            /// </summary>
            public static string m_strNewDataPath = "";
        }
        #endregion

        #region 自动收集数据
        /// <summary>
        /// 自动收集数据结构
        /// </summary>
        public struct AutoReadStruct
        {
            /// <summary>
            /// Holds the record info for automatic collection, together with whether it came from
            /// SD card data.
            /// </summary>
            public ClassLR5000Info.InfoLR5092RecData DataInfo;
            public bool m_bIsSDdata;
        }
        #endregion

        #region "存储的记录数据结构"
        /// <summary>
        /// 存储的记录数据结构
        /// </summary>
        public struct DataCollectorReadDataAbstractStruct
        {
            /// <summary>
            /// 机器机种
            /// </summary>
            public string m_strEquipmentModelName;
            /// <summary>
            /// 序列号
            /// </summary>
            public string m_strEquipmentSerialNumber;
            /// <summary>
            /// MACHINE DATA GENUS
            /// </summary>
            public string m_strEquipmentMachineGenusComment;
            /// <summary>
            /// 是否已经被读到
            /// </summary>
            public bool m_bIsReaded;
            /// <summary>
            /// 通道1是否使用
            /// </summary>
            public bool m_bUseCH1;
            /// <summary>
            /// 通道2是否使用
            /// </summary>
            public bool m_bUseCH2;
            /// <summary>
            /// 记录ID
            /// </summary>
            public string m_strRecordID;
            /// <summary>
            /// 启动时刻
            /// </summary>
            public string m_strStartYYYYMMDD;
            /// <summary>
            /// 通道1风格
            /// </summary>
            public string m_strCH1Comment;
            /// <summary>
            /// 通道2风格
            /// </summary>
            public string m_strCH2Comment;
            /// <summary>
            /// 通道1单位
            /// </summary>
            public string m_strCH1Unit;
            /// <summary>
            /// 通道2单位
            /// </summary>
            public string m_strCH2Unit;
            /// <summary>
            /// 记录间隔索引；0-19;
            /// </summary>
            public int m_strRegisterIntervalIndex;
            /// <summary>
            /// 记录开始时刻
            /// </summary>
            public DateTime m_datStartYYYYMMDD_HHMMSS;
            /// <summary>
            /// 存储的记录数据的第一个记录的时间
            /// </summary>
            public DateTime m_datFirstYYYYMMDD_HHMMSS;
            /// <summary>
            /// 记录的结束时刻
            /// </summary>
            public DateTime m_datEndYYYYMMDD_HHMMSS;
            /// <summary>
            /// 记录数据条数
            /// </summary>
            public uint m_iRegisterTimes;
            /// <summary>
            /// 记录模式
            /// </summary>
            public int m_iRecMode;
            /// <summary>
            /// 设置项目
            /// </summary>
            public ClassLR5000Info.LR5000Settings m_lsSetting;
            /// <summary>
            /// 记录的具体数据
            /// </summary>
            public List<ClassLR5000Info.InfoRecBase> m_aryInfoRecoedDataList;
            /// <summary>
            /// 是否是SD卡的数据
            /// </summary>
            public bool m_bIsSDdata;
            /// <summary>
            /// 重新读机器数据
            /// </summary>
            public bool m_bReLoad;
            /// <summary>
            /// 临时文件夹名称
            /// </summary>
            public string m_strNewDataName;
            /// <summary>
            /// 临时文件路径名称
            /// </summary>
            public string m_strNewDataPath;
        };
        #endregion

        #region "存储相关机器数据的结构"
        /// <summary>
        /// 存储相关机器数据的结构
        /// </summary>
        public struct DataCollectorReadEquipmentConnectDataStruct
        {
            /// <summary>
            /// 机器名称
            /// </summary>
            public string m_strEquipmentModelName;
            /// <summary>
            /// 面板上显示的序列号
            /// </summary>
            public string m_strEquipmentSerialNumber;
            /// <summary>
            /// 衰减器感度
            /// </summary>
            public string m_strEquipmentMachineGenusComment;
        };
        #endregion

        #region "存储LR5090相关数据的结构"
        /// <summary>
        /// 存储LR5090相关数据的结构
        /// </summary>
        public struct DataCollectorReadMinitypeDataMeterREC
        {
            /// <summary>
            /// 机器序列号
            /// </summary>
            public string m_strSerialNumber;
            /// <summary>
            /// 最后一个ID
            /// </summary>
            public string m_strLastRecordID;
            /// <summary>
            /// 最后一个记录文件名称
            /// </summary>
            public string m_strLastFileName;
            /// <summary>
            /// 是否按选项保存
            /// </summary>
            public bool m_bByOptions;
            /// <summary>
            /// 是否按名称保存
            /// </summary>
            public bool m_bByName;
            /// <summary>
            /// 成功保存记录文件
            /// </summary>
            public bool m_bByNaming;
            /// <summary>
            /// NAMING选项1
            /// </summary>
            public string m_strNamingOption1;
            /// <summary>
            /// NAMING选项2
            /// </summary>
            public string m_strNamingOption2;
            /// <summary>
            /// NAMING选项3
            /// </summary>
            public string m_strNamingOption3;
            /// <summary>
            /// 保存路径
            /// </summary>
            public string m_strSaveFolder;
            /// <summary>
            /// 读过后再次读
            /// </summary>
            public string m_strReadAgain;
            /// <summary>
            /// 读后画图
            /// </summary>
            public string m_strGraphShow;
            /// <summary>
            /// 记录起来时间
            /// </summary>
            public string m_strStartYYYYMMDD_HHMMSS;
        };
        #endregion
        /// <summary>
        /// Every shared member is static, so an instance carries no state.
        /// </summary>
        public DataCollectorReadDataStruct()
        {
        }



    }
}
