/*
 * Serialization target for multi-connection data-collector settings. It holds a file header, the
 * selected device, a clock-sync flag kept as a string, a save count, and two ArrayLists of
 * per-device setting structs. XmlSerializer writes every public field that lacks XmlIgnore. The
 * XmlInclude attribute registers DataCollectorSetSaveMDMSetStruct so that boxed items of that type
 * inside the untyped lists can be written and read back as that type. The single working struct is
 * marked XmlIgnore and never reaches the file. iSaveSetNumber is a separate int, and nothing here
 * ties it to either list's Count.
 */
using System.Collections;
using System.Xml.Serialization;

namespace ReadOrWriteXmlFile
{
    ///<summary>
    ///多连接SD设置信息
    /// </summary>
    [XmlInclude(typeof(DataCollectorSetXml.DataCollectorSetSaveMDMSetStruct))]
    public class DataCollectorSetXml
    {
        //文件信息。
        //版本号。
        public string EditionNews;
        //保存日期与时间。
        public string FileDate;
        //GenericDataCollector的设置。
        //仪器型名。
        public string DataCollectorSetEquipmentModelName;
        //通信号码。
        public string DataCollectorSetEquipmentSerialNumber;
        //附加信息。
        public string DataCollectorSetEquipmentMachineGenusComment;
        //GenericDataCollector时钟一致是否设置。
        public string DataCollectorSetAndSytemTimeCconsistent;
        //把所有的设置都用数据结构表示，存到数组中，再通过数组保存到XML文件。
        //数据读取的信息和状态。
        //将不同仪器型名的各种设置信息分开存储
        [XmlIgnore]
        public DataCollectorSetSaveMDMSetStruct m_DataCollectorSetSaveMDMSetStruct;
        //保存设定的数量。
        public int iSaveSetNumber;
        /// <summary>
        /// Holds the data-collector setting entries. Items are serialized as untyped array
        /// elements, and only types registered with XmlInclude are accepted.
        /// </summary>
        public ArrayList m_DataCollectSaveMDMSet = new ArrayList();
        /// <summary>
        /// A separate list for SD settings, serialized next to the first. Each list must be filled
        /// and read independently.
        /// </summary>
        public ArrayList m_SDSaveMDMSet = new ArrayList();
        /// <summary>
        /// A value type. An item read from either ArrayList is an unboxed copy and must be stored
        /// back after changes. Unlike SDCardSaveMDMSet, it has no iSaveHour, and CH2 has no warm-up
        /// time field.
        /// </summary>
        public struct DataCollectorSetSaveMDMSetStruct
        {
            //仪器型名。
            public int iMDMModelName;
            //通信号码。
            public string MDMSerialNumber;
            //附加信息。
            public string MDMMachineGenusComment;
            //是否同步数据。
            public bool bMDMSaveElectricPowerSet;
            //将通道名和输入范围分开存储
            //CH1附加信息。
            public string MDMCHOneRemark;
            //CH1是否使用CH1输入范围作为量程范围。
            public bool bMDMCHOneCHUser;
            //CH1量程范围。bCHOneCHUser为false时。
            public int iMDMCHOneMeterageArea;
            //CH1下限量程切换点。FCHUser:false && bCHOneMeterageArea：FS200mV FS2V FS20V。
            public int iMDMCHOneWorryUnnecessarily;
            //CH1预热。
            public int iMDMCHOneWarmUpTime;
            //CH1标度变换是否用户设置。
            public bool bMDMCHOneIsUsrScaling;
            //CH1标度变换A。
            public double dMDMCHOneScalingA;
            //CH1标度变换B。
            public double dMDMCHOneScalingB;
            //CH1补助单位。
            public int iMDMCHOneAssistantUnit;
            //CH1字符列。
            public string MDMCHOneLetterColumns;
            //CH1小数点位数。-1：浮动小数点。0或正数：固定小数点位数。
            public int iMDMCHOneRadixPointPlace;
            //CH1标度变换用户设置原始数据A、B。
            public double dMDMCHOneOriginalDataA;
            /// <summary>
            /// The B value paired with dMDMCHOneOriginalDataA above.
            /// </summary>
            public double dMDMCHOneOriginalDataB;
            //CH1标度变换用户设置标度变换结果A、B。
            public double dMDMCHOneScalingResultA;
            /// <summary>
            /// The B value paired with dMDMCHOneScalingResultA above.
            /// </summary>
            public double dMDMCHOneScalingResultB;
            //CH1设置方法true:标度变换 false:经验修正。两种方式的标度变换参数不能同时生效。
            public bool bMDMCHOneSpecifyMethod;
            //CH1是否用户设置报警。
            public bool bMDMCHOneIsUserAlarm;
            //CH1报警上限值。
            public double MDMCHOneUpperLimitValue;
            //CH1报警下限值。
            public double MDMCHOneLowerLimitValue;
            //CH1被输入报警是否有效。
            public bool bMDMCHOneAlarmInput;
            //CH2附加信息。
            public string MDMCHTwoRemark;
            //CH2是否使用CH2输入范围作为量程范围。
            public bool bMDMCHTwoCHUser;
            //CH2量程范围。bCHTwoCHUser为true时。
            public int iMDMCHTwoMeterageArea;
            //CH2下限量程切换点。FCHUser:false && bCHTwoMeterageArea：FS200mV FS2V FS20V。
            public int iMDMCHTwoWorryUnnecessarily;
            //CH2标度变换是否用户设置。
            public bool bMDMCHTwoIsUsrScaling;
            //CH2标度变换A。
            public double dMDMCHTwoScalingA;
            //CH2标度变换B。
            public double dMDMCHTwoScalingB;
            //CH2补助单位。
            public int iMDMCHTwoAssistantUnit;
            //CH2字符列。
            public string MDMCHTwoLetterColumns;

            /// <summary>
            /// The only radix field typed as string. It sits beside the int
            /// iMDMCHTwoRadixPointPlace, both are written as separate elements, and CH1 has no
            /// string counterpart.
            /// </summary>
            public string bMDMCHTwoRadixPointPlace;
            //CH2小数点位数。-1：浮动小数点。0或正数：固定小数点位数。
            public int iMDMCHTwoRadixPointPlace;
            //CH2标度变换用户设置原始数据A、B。
            public double dMDMCHTwoOriginalDataA;
            /// <summary>
            /// The B value paired with dMDMCHTwoOriginalDataA.
            /// </summary>
            public double dMDMCHTwoOriginalDataB;
            //CH2标度变换用户设置标度变换结果A、B。
            public double dMDMCHTwoScalingResultA;
            /// <summary>
            /// The B value paired with dMDMCHTwoScalingResultA.
            /// </summary>
            public double dMDMCHTwoScalingResultB;

            //CH2设置方法true:标度变换 false:经验修正。两种方式的标度变换参数不能同时生效。
            public bool bMDMCHTwoSpecifyMethod;
            //CH2是否用户设置报警。
            public bool bMDMCHTwoIsUserAlarm;
            //CH2报警上限值。
            public double MDMCHTwoUpperLimitValue;
            //CH2报警下限值。
            public double MDMCHTwoLowerLimitValue;
            //CH2被输入报警是否有效。
            public bool bMDMCHTwoAlarmInput;
            //记录时间。
            public int iMDMRegisterInterval;
            //记录开始方式。
            public int iMDMRegisterStartMethod;
            //记录开始时间。
            public string MDMRegisterStartTime;
            //记录结束方式。
            public int iMDMRegisterStopMethod;
            //记录结束时间。
            public string MDMRegisterStopTime;
            //保存预约时间数据。
            public bool bMDMPrecontractTimeData;
            //记录模式。
            public int iMDMRegisterMode;
        }
    }
}
