/*
 * Serialization target for SD card settings: a file header, a count of saved sets, and an
 * ArrayList of per-device setting structs. XmlInclude registers SDCardSaveMDMSet so that boxed
 * items of that type in the untyped list can be written and read back as that type. The single
 * working struct is XmlIgnore and stays out of the file. iSaveSetNumber is a plain int, and
 * nothing here keeps it equal to the list's Count.
 */
using System.Collections;
using System.Xml.Serialization;

namespace ReadOrWriteXmlFile
{
    /// <summary>
    /// SDCard设置信息
    /// </summary>
    [XmlInclude (typeof(SDCardSetXml.SDCardSaveMDMSet))]
    public class SDCardSetXml
    {
        //
        //文件信息。
        //
        //版本号。
        public string EditionNews;
        //保存日期与时间。
        public string FileDate;
        //
        //SDCard设置信息。
        //
        //保存设定的数量。
        public int iSaveSetNumber;
        //将不同仪器型名的各种设置信息分开存储
        [XmlIgnore]
        public SDCardSaveMDMSet m_SDCardSaveMDMSet;
        /// <summary>
        /// Only items of types registered by XmlInclude, here SDCardSaveMDMSet, can be serialized
        /// from this untyped list. Any other item type would need its own include.
        /// </summary>
        public ArrayList SDCardSetSaveMDMSetArray = new ArrayList();
        /// <summary>
        /// A value type, so an item taken from the list is a copy and must be stored back after
        /// changes. Its fields match MinitypeDataMenterSetXml except that it has no channel unit
        /// fields. It has iSaveHour, which the data-collector struct lacks.
        /// </summary>
        public struct SDCardSaveMDMSet
        {
            //仪器型名。
            public int iEquipmentModelName;
            //通信号码。
            public string EquipmentSerialNumber;
            //附加信息。
            public string EquipmentMachineGenusComment;
            //是否同步数据。
            public bool bSaveElectricPowerSet;
            //将通道名和输入范围分开存储
            //CH1附加信息。
            public string CHOneRemark;
            //CH１是否使用CH１输入范围作为量程范围。
            public bool bCHOneCHUser;
            //CH１量程范围。bCHOneCHUser为false时。
            public int iCHOneMeterageArea;
            //CH1下限量程切换点。FCHUser:false && bCHOneMeterageArea：FS200mV FS2V FS20V。
            public int iCHOneWorryUnnecessarily;
            //CH1预热。
            public int iCHOneWarmUpTime;
            //CH1标度变换是否用户设置。
            public bool bCHOneIsUsrScaling;
            //CH1标度变换A。
            public double dCHOneScalingA;
            //CH1标度变换B。
            public double dCHOneScalingB;
            //CH1补助单位。
            public int iCHOneAssistantUnit;
            //CH1字符列。
            public string CHOneLetterColumns;
            //CH1小数点位数。-1：浮动小数点。0或正数：固定小数点位数。
            public int iCHOneRadixPointPlace;
            //CH1标度变换用户设置原始数据A、B。
            public double dCHOneOriginalDataA;
            /// <summary>
            /// The B value paired with dCHOneOriginalDataA.
            /// </summary>
            public double dCHOneOriginalDataB;
            //CH1标度变换用户设置标度变换结果A、B。
            public double dCHOneScalingResultA;
            /// <summary>
            /// The B value paired with dCHOneScalingResultA.
            /// </summary>
            public double dCHOneScalingResultB;

            //CH1设置方法true:标度变换 false:经验修正。两种方式的标度变换参数不能同时生效。
            public bool bCHOneSpecifyMethod;

            //CH1是否用户设置报警。
            public bool bCHOneIsUserAlarm;
            //CH1报警上限值。
            public double CHOneUpperLimitValue;
            //CH1报警下限值。
            public double CHOneLowerLimitValue;
            //CH1被输入报警是否有效。
            public bool bCHOneAlarmInput;

            //CH2附加信息。
            public string CHTwoRemark;
            //CH２是否使用CH２输入范围作为量程范围。
            public bool bCHTwoCHUser;
            //CH２量程范围。bCHTwoCHUser为true时。
            public int iCHTwoMeterageArea;
            //CH2下限量程切换点。FCHUser:false && bCHTwoMeterageArea：FS200mV FS2V FS20V。
            public int iCHTwoWorryUnnecessarily;
            //CH2标度变换是否用户设置。
            public bool bCHTwoIsUsrScaling;
            //CH2标度变换A。
            public double dCHTwoScalingA;
            //CH2标度变换B。
            public double dCHTwoScalingB;
            //CH2补助单位。
            public int iCHTwoAssistantUnit;
            //CH2字符列。
            public string CHTwoLetterColumns;
            //CH2小数点位数。-1：浮动小数点。0或正数：固定小数点位数。
            public int iCHTwoRadixPointPlace;
            //CH2标度变换用户设置原始数据A、B。
            public double dCHTwoOriginalDataA;
            /// <summary>
            /// The B value paired with dCHTwoOriginalDataA. CH2 has no warm-up time field, unlike
            /// CH1.
            /// </summary>
            public double dCHTwoOriginalDataB;
            //CH2标度变换用户设置标度变换结果A、B。
            public double dCHTwoScalingResultA;
            /// <summary>
            /// The B value paired with dCHTwoScalingResultA.
            /// </summary>
            public double dCHTwoScalingResultB;
            //CH2设置方法true:标度变换 false:经验修正。两种方式的标度变换参数不能同时生效。
            public bool bCHTwoSpecifyMethod;

            //CH2是否用户设置报警。
            public bool bCHTwoIsUserAlarm;
            //CH2报警上限值。
            public double CHTwoUpperLimitValue;
            //CH2报警下限值。
            public double CHTwoLowerLimitValue;
            //CH2被输入报警是否有效。
            public bool bCHTwoAlarmInput;

            //记录时间。
            public int iRegisterInterval;
            //记录时间保存时间。
            public int iSaveHour;
            //记录开始方式。0：手动设定 1：预约设定。
            public int iRegisterStartMethod;
            //记录开始时间。
            public string RegisterStartTime;
            //记录结束方式。0：手动设定 1：预约设定。
            public int iRegisterStopMethod;
            //记录结束时间。
            public string RegisterStopTime;
            //保存预约时间数据。
            public bool bPrecontractTimeData;
            //记录模式。
            public int iRegisterMode;
        }
    }
}
