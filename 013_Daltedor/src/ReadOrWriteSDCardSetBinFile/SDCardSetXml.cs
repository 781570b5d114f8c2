/*
 * Defines the layout that BinaryFormatter stores in the settings file: one SDCardSetXml holding
 * version text, save-time text, a record count and an ArrayList of boxed SDCardSaveMDMSet structs.
 * Type names, field names and field types are part of the stored format, and SDCardSetBinder
 * admits only these types plus ArrayList and object[].
 */
using System;

namespace ReadOrWriteSDCardSetBinFile
{
    /// <summary>
    /// 这是用户存储设置的类
    /// </summary>
    [Serializable]
    public class SDCardSetXml
    {
        /// <summary>
        /// The saver always writes "100" here.
        /// </summary>
        public string EditionNews;//版本
        /// <summary>
        /// Save time as text in yyyy-M-d HH:mm:ss form.
        /// </summary>
        public string FileDate;//文件配置时间
        /// <summary>
        /// Equals the list length at save time.
        /// </summary>
        public int iSaveSetNumber;
        //仪表参数
        [NonSerialized]
        public SDCardSaveMDMSet m_SDCardSaveMDMSet;
        /// <summary>
        /// Each element is a boxed copy of SDCardSaveMDMSet; the NonSerialized field above serves
        /// only as scratch space and is not saved.
        /// </summary>
        public System.Collections.ArrayList SDCardSetSaveMDMSetArray = new System.Collections.ArrayList();

        /// <summary>
        /// 这是用户存储设置的类
        /// </summary>
        [Serializable]
        public struct SDCardSaveMDMSet
        {
            /// <summary>
            /// Codes 100 to 108 stand for the nine known models.
            /// </summary>
            public int iEquipmentModelName;//型号名称
            public string EquipmentSerialNumber;//出厂编号
            public string EquipmentMachineGenusComment;//设备说明
            /// <summary>
            /// -1 or 0, stored inverted: an in-memory 0 is stored as -1.
            /// </summary>
            public int iSaveElectricPowerSet;//保存电源配置
            //1通道设置
            public string CHOneRemark;//描述
            /// <summary>
            /// Uses the same inverted -1/0 encoding as iSaveElectricPowerSet.
            /// </summary>
            public int iCHOneCHUser;//仪表用户     
            public int iCHOneMeterageArea;//1通道量程
            public int iCHOneWorryUnnecessarily;//通道噪音
            public int iCHOneWarmUpTime;//预热时间

            //1通道自定义设置
            public bool bCHOneIsUsrScaling;
            public double dCHOneScalingA;//标度
            public double dCHOneScalingB;
            /// <summary>
            /// Power-of-ten exponent of the prefix, with 1 for no prefix.
            /// </summary>
            public int iCHOneAssistantUnit;//辅助单位
            public string CHOneLetterColumns;//字母列
            /// <summary>
            /// -1 when no place count is set.
            /// </summary>
            public int iCHOneRadixPointPlace;//小数点位数
            public double dCHOneOriginalDataA;//原始数据1
            public double dCHOneOriginalDataB;//原始数据2
            public double dCHOneScalingResultA;//标度数据1
            public double dCHOneScalingResultB;//标度数据2
            public bool bCHOneSpecifyMethod;

            /// <summary>
            /// -1 for enabled, 0 for disabled.
            /// </summary>
            public int iCHOneIsUserAlarm;//1通道是否用户自定义
            public double CHOneUpperLimitValue;//上限
            public double CHOneLowerLimitValue;//下限
            /// <summary>
            /// Holds 0 or -1.
            /// </summary>
            public int iCHOneAlarmInput;//1通道常开常闭

            //2通道设置
            public string CHTwoRemark;//描述
            public int iCHTwoCHUser;//仪表用户     
            public int iCHTwoMeterageArea;//2通道量程
            public int iCHTwoWorryUnnecessarily;//通道噪音

            //2通道自定义设置
            public bool bCHTwoIsUsrScaling;
            public double dCHTwoScalingA;//标度
            public double dCHTwoScalingB;
            public int iCHTwoAssistantUnit;//辅助单位
            public string CHTwoLetterColumns;//字母列
            public int iCHTwoRadixPointPlace;//小数点位数
            public double dCHTwoOriginalDataA;//原始数据1
            public double dCHTwoOriginalDataB;//原始数据2
            public double dCHTwoScalingResultA;//标度数据1
            public double dCHTwoScalingResultB;//标度数据2
            public bool bCHTwoSpecifyMethod;

            public int iCHTwoIsUserAlarm;//2通道是否用户自定义
            public double CHTwoUpperLimitValue;//上限
            public double CHTwoLowerLimitValue;//下限
            public int iCHTwoAlarmInput;//2通道常开常闭

            /// <summary>
            /// Index 0 to 16 of the interval label, or -1 for an unknown label.
            /// </summary>
            public int iRegisterInterval;//记录间隔
            public int iRegisterStartMethod;//记录开始方式
            /// <summary>
            /// Seconds relative to the year-2000 reference, as text.
            /// </summary>
            public string RegisterStartTime;//记录开始时间
            public int iRegisterStopMethod;//记录结束方式
            public string RegisterStopTime;//记录结束时间
            /// <summary>
            /// -1 for true, 0 for false.
            /// </summary>
            public int iPrecontractTimeData;//预约时数据
            public int iRegisterMode;//记录模式
        }

    }
}
