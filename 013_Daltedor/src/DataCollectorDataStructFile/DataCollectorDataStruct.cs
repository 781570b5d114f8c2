using System.Collections;
namespace DataCollectorDataStructFile
{
	public class DataCollectorDataStruct
	{
		public struct PublicDataLong
		{
#if (!NEW_COMM)
            //采集版本年月日
			public int iYearsMonthDayByte;
            //采集器已经采样的总次数
			public int iSamplingAllTimes;
            // 采集通道开关状态：0：不采集；1：采集
			public int iChannelSwitch;
			//采集开道一个有多少个字节
			public int iChannelOneNumberByte;
			//采集通道二拥有多少个字节
			public int iChannelTwoNumberByte;
#else
			public DataCollectorControlUnSafe.TCollectorBaseInfo m_CollectorBaseInfo;
#endif

            //设备型号
			public int iEquipmentModelName;
			//设备出场编号
			public long iEquipmentSerialNumber;
			//设备机种
			public int iEquipmentMachineGenus;
			//软件版本
			public float fSoftWareVersion;
			//是否具有节电设定
			public bool bSaveElectricPowerSet;
			//是否设置通道一的用户区分
			public bool bCHOneCHUser;
			//通道一部戴区分
			public int iCHOneMeterageArea;
			//通道一的测定介质
			public int iCHOneWorryUnnecessarily;
			//通道一的预热时间
			public int iCHOneWarmUpTime;
			//通道一的标度变换斜率
			public double dCHOneScalingA;
			//通道一的标度变换切距
			public double dCHOneScalingB;
			//通道一的量程报警上限值
			public double dCHOneUpperLimitValue;
			//通道一的量程报警下限值
			public double dCHOneLowerLimitValue;
			//是否设置通道二的用户区分
			public bool bCHTwoCHUser;
			//通道二的部戴区分
			public int iCHTwoMeterageArea;
			//通道二的测定介质
			public int iCHTwoWorryUnnecessarily;
			//通道二的标度变换斜率
			public double dCHTwoScalingA;
			//通道二的标度变换切距
			public double dCHTwoScalingB;
			//通道二的量程报警上限值
			public double dCHTwoUpperLimitValue;
			//通道二的量程报警下限值
			public double dCHTwoLowerLimitValue;
            //登录间隔
			public int iRegisterInterval;
            //通道一是否为常开报警输出
			public bool bCHOneIsUserAlarm;
            //通道二是否为常开报警输出
			public bool bCHTwoIsUserAlarm;
		}

        /// <summary>
        /// 本接続で校正者数据
        /// </summary>
		public struct SetUpRevisorConsultData
		{
            /// <summary>
            /// 是否设置校正时间
            /// </summary>
            public bool m_bIsUserRevisorTime;
            /// <summary>
            /// 校正时间
            /// </summary>
			public int m_iRevisorTime;

            /// <summary>
            /// 是否保存采集器环境类型
            /// </summary>
            public bool m_bIsUserSaveCollectorEnvType;
            /// <summary>
            /// 环境类型
            /// </summary>
            public int m_iSaveCollectorEnvType;

            /// <summary>
            /// 是否设置通道一的零点偏移
            /// </summary>
            public bool m_bIsUserZeroMigrationOne;
            /// <summary>
            /// 通道一的零点偏移
            /// </summary>
			public int m_iZeroMigrationDataOne;

            /// <summary>
            /// 是否设置通道二的零点偏移
            /// </summary>
            public bool m_bIsUserZeroMigrationTwo;
            /// <summary>
            /// 通道二的零点偏移
            /// </summary>
			public int m_iZeroMigrationDataTwo;

            /// <summary>
            /// 是否设置通道一的数据补偿
            /// </summary>
            public bool m_bIsUserDataRepairChOne;
            /// <summary>
            /// 是否设置通道一的数据补偿，0：无效；1：有效
            /// </summary>
			public int m_iSaveDataRepairChOne;
            /// <summary>
            /// 通道一的数据补偿的用户输入数据
            /// </summary>
			public int m_iInputDataRepairChOne;
            /// <summary>
            /// 通道一的数据补偿的补偿数据
            /// </summary>
			public int m_iDataRepairChOne;

            /// <summary>
            /// 是否设置通道二的数据补偿
            /// </summary>
            public bool m_bIsUserDataRepairChTwo;
            /// <summary>
            /// 是否设置通道二的数据补偿，0：无效；1：有效
            /// </summary>
			public int m_iSaveDataRepairChTwo;
            /// <summary>
            /// 通道二的数据补偿的用户输入数据
            /// </summary>
			public int m_iInputDataRepairChTwo;
            /// <summary>
            /// 通道二的数据补偿的补偿数据
            /// </summary>
			public int m_iDataRepairChTwo;
		}

		public struct DataCollectorSetShowConsultMDMDataStruct
		{
            /// <summary>
            /// 是否具有节电模式
            /// </summary>
			public int m_iConsultMDMSetSaveElectricPowerSet;
            /// <summary>
            /// 设备型号名称
            /// </summary>
			public string m_strConsultMDMSetModelName;
            /// <summary>
            /// 设备出场编号
            /// </summary>
			public string m_strConsultMDMSetSerialNumber;
            /// <summary>
            /// 设备机种
            /// </summary>
			public string m_strConsultMDMSetMachineGenusComment;
            /// <summary>
            /// 登录间隔
            /// </summary>
			public string m_strConsultMDMSetRegisterInterval;
            /// <summary>
            /// 通道一登录区分：启用，停用
            /// </summary>
			public int[] m_iConsultMDMSetUserCH;
            /// <summary>
            /// 通道一备注，通道二备注
            /// </summary>
			public string[] m_strConsultMDMSetCHRemark;
            /// <summary>
            /// 通道一备注
            /// </summary>
			public string m_strConsultMDMSetCHOneRemark;
            /// <summary>
            /// 通道二备注
            /// </summary>
			public string m_strConsultMDMSetCHTwoRemark;
            /// <summary>
            /// 通道一的用户区分
            /// </summary>
			public int m_iConsultMDMSetCHOneCHUser;
            /// <summary>
            /// 通道一的量程
            /// </summary>
			public int m_iConsultMDMSetCHOneMeterageArea;
            /// <summary>
            /// 通道一的测定介质
            /// </summary>
			public int m_iConsultMDMSetCHOneWorryUnnecessarily;
            /// <summary>
            /// 通道一的预热时间
            /// </summary>
			public int m_iConsultMDMSetCHOneWarmUpTime;
            /// <summary>
            /// 通道一的标度变换斜率
            /// </summary>
			public string m_strConsultMDMSetCHOneScalingA;
            /// <summary>
            /// 通道一的标度变换切距
            /// </summary>
			public string m_strConsultMDMSetCHOneScalingB;
            /// <summary>
            /// 通道一的标度变换单位
            /// </summary>
			public string m_strConsultMDMSetCHOneScalingUnit;
            /// <summary>
            /// 通道一的报警上限值
            /// </summary>
			public string m_strConsultMDMSetCHOneUpperLimitValue;
            /// <summary>
            /// 通道一的报警下限值
            /// </summary>
			public string m_strConsultMDMSetCHOneLowerLimitValue;
            /// <summary>
            /// 通道一报警输入设定: 0:Off, 1:On
            /// </summary>
			public int m_iConsultMDMSetCHOneAlarmInput;
            /// <summary>
            /// 通道二的用户区分
            /// </summary>
			public int m_iConsultMDMSetCHTwoCHUser;
            /// <summary>
            /// 通道二的量程
            /// </summary>
			public int m_iConsultMDMSetCHTwoMeterageArea;
            /// <summary>
            /// 通道二的测定介质
            /// </summary>
			public int m_iConsultMDMSetCHTwoWorryUnnecessarily;
            /// <summary>
            /// 通道二的标度变换斜率
            /// </summary>
			public string m_strConsultMDMSetCHTwoScalingA;
            /// <summary>
            /// 通道二的标度变换切距
            /// </summary>
			public string m_strConsultMDMSetCHTwoScalingB;
            /// <summary>
            /// 通道二的标度变换单位
            /// </summary>
			public string m_strConsultMDMSetCHTwoScalingUnit;
            /// <summary>
            /// 通道二的报警上限值
            /// </summary>
			public string m_strConsultMDMSetCHTwoUpperLimitValue;
            /// <summary>
            /// 通道二的报警下限值
            /// </summary>
			public string m_strConsultMDMSetCHTwoLowerLimitValue;
            /// <summary>
            /// 通道二报警输入设定: 0:Off, 1:On
            /// </summary>
			public int m_iConsultMDMSetCHTwoAlarmInput;
            /// <summary>
            /// 是否启用通道一登录区分
            /// </summary>
			public bool m_bConsultMDMSetIsUserCHOne;
            /// <summary>
            /// 是否启用通道二登录区分
            /// </summary>
			public bool m_bConsultMDMSetIsUserCHTwo;
            /// <summary>
            /// 自定义测定介质
            /// </summary>
			public int[] m_iConsultMDMSetOnlyUserMedia;
            /// <summary>
            /// 自定义量程 
            /// </summary>
			public int[] m_iConsultMDMSetOnlyUserMeter;
            /// <summary>
            /// 是否自定义测定介质
            /// </summary>
			public bool m_bConsultMDMSetIsCHOneMediaUser;
            /// <summary>
            /// 是否自定义测量范围
            /// </summary>
			public bool m_bConsultMDMSetIsCHTwoMediaUser;
            /// <summary>
            /// 通道一启用报警输入设定: 0:Off, 1:On
            /// </summary>
			public int[] m_iConsultMDMSetAlarmInput;
            /// <summary>
            /// 采集小时
            /// </summary>
			public int m_iSaveHour;
            /// <summary>
            /// 量程
            /// </summary>
			public int[] m_iConsultMDMSetMeterageArea;
            /// <summary>
            /// 是否自定义量程
            /// </summary>
			public bool m_bConsultMDMSetIsMeteringUser;
            /// <summary>
            /// 测定介质
            /// </summary>
			public int[] m_iConsultMDMSetMeasuredMedium;
            /// <summary>
            /// 通道一的预热时间
            /// </summary>
			public int m_iConsultMDMSetWarmUpTime;
            /// <summary>
            /// 预热时间最大设定范围
            /// </summary>
			public int m_iConsultMDMSetWarmUpTimeMaxSetRange;
            /// <summary>
            /// 预热时间时间模式
            /// </summary>
			public int m_iConsultMDMSetWarmUpTimeMode;
            /// <summary>
            /// 标度变换斜率
            /// </summary>
			public string[] m_strConsultMDMSetScalingA;
            /// <summary>
            /// 标度变换切距
            /// </summary>
			public string[] m_strConsultMDMSetScalingB;
            /// <summary>
            /// 标度变换单位
            /// </summary>
			public string[] m_strConsultMDMSetScalingUnit;
            /// <summary>
            /// 报警上限值
            /// </summary>
			public string[] m_strConsultMDMSetUpperLimitValue;
            /// <summary>
            /// 报警下限值
            /// </summary>
			public string[] m_strConsultMDMSetLowerLimitValue;
            /// <summary>
            /// 登录开始方式0：开始编程设定登录 1：时间开始登录 2：触发器开始登录
            /// </summary>
			public int m_iConsultMDMSetRegisterStartMethod;
            /// <summary>
            /// 登录开始时间  
            /// </summary>
			public string m_strConsultMDMSetRegisterStartTime;
            /// <summary>
            /// 登录停止方式 0：OFF设定登录 1：时间停止登录 2：触发器停止登录
            /// </summary>
			public int m_iConsultMDMSetRegisterStopMethod;
            /// <summary>
            /// 登录停止时间
            /// </summary>
			public string m_strConsultMDMSetRegisterStopTime;
            /// <summary>
            /// 保存停止后的时间数据
            /// </summary>
			public bool m_bConsultMDMSetSavePrecontractTimeData;
            /// <summary>
            /// 延迟登录设定
            /// </summary>
			public int m_iConsultMDMSetRegisterMode;
            /// <summary>
            /// 对应通道二,{0,1}{原始数据A,原始数据B}
            /// </summary>
			public string[,] m_strConsultMDMSetTwoChannelOutpuSetStandard;
            /// <summary>
            /// 通道一是否自定义标度数据
            /// </summary>
			public bool m_bConsultMDMCHOneIsUsrScaling;
            /// <summary>
            /// 通道一的原始数据A
            /// </summary>
			public string m_strConsultMDMCHOneOriginalDataA;
            /// <summary>
            /// 通道一的原始数据B
            /// </summary>
			public string m_strConsultMDMCHOneOriginalDataB;
            /// <summary>
            /// 通道一的标度变换结果A
            /// </summary>
			public string m_strConsultMDMCHOneScalingResultA;
            /// <summary>
            /// 通道一的标度变换结果B
            /// </summary>
			public string m_strConsultMDMCHOneScalingResultB;
            /// <summary>
            /// 通道一的辅助单位，0：℃，1，℉
            /// </summary>
			public string m_strConsultMDMCHOneAssistantUnit;
            /// <summary>
            /// 通道一的15位字母显示的数据
            /// </summary>
			public string[] m_strConsultMDMCHOneLetterColumns;
            /// <summary>
            /// 是否自定义通道一小数点位数
            /// </summary>
			public bool m_bConsultMDMCHOneRadixPointPlace;
            /// <summary>
            /// 通道一小数点位数
            /// </summary>
			public int m_iConsultMDMCHOneRadixPointPlace;
            /// <summary>
            /// 通道一的归一化原始数据
            /// </summary>
			public string m_strConsultMDMCHOneOriginalData;
            /// <summary>
            /// 通道一的归一化标度变换结果
            /// </summary>
			public string m_strConsultMDMCHOneScalingResult;
            /// <summary>
            /// 小数点位置
            /// </summary>
			public string[] m_strConsultMDMCHOneRadixPointPlaceAndFormtStart;
            /// <summary>
            /// 通道一测定介质上下限
            /// </summary>
			public double[] m_dConsultMDMCHOneMeasuredMediumLimitValue;
            /// <summary>
            /// 通道二测定介质上下限
            /// </summary>
			public double[] m_dConsultMDMCHTwoMeasuredMediumLimitValue;
            /// <summary>
            /// 通道一的原始数据A单位
            /// </summary>
			public string m_strConsultMDMCHOneCoefficientAUnit;
			public string[] m_strConsultMDMCHOneFormatSminSmaxUnit;
			public string[] m_strConsultMDMCHTwoFormatSminSmaxUnit;
            /// <summary>
            /// 通道二是否自定义标度数据\
            /// </summary>
			public bool m_bConsultMDMCHTwoIsUsrScaling;
            /// <summary>
            /// 通道二的原始数据A
            /// </summary>
			public string m_strConsultMDMCHTwoOriginalDataA;
            /// <summary>
            /// 通道二的原始数据B
            /// </summary>
			public string m_strConsultMDMCHTwoOriginalDataB;
            /// <summary>
            /// 通道二的标度变换结果A
            /// </summary>
			public string m_strConsultMDMCHTwoScalingResultA;
            /// <summary>
            /// 通道二的标度变换结果B
            /// </summary>
			public string m_strConsultMDMCHTwoScalingResultB;
            /// <summary>
            /// 通道二的原始数据A单位
            /// </summary>
			public string m_strConsultMDMCHTwoCoefficientAUnit;
            /// <summary>
            /// 通道二的辅助单位，0：℃，1，℉
            /// </summary>
			public string m_strConsultMDMCHTwoAssistantUnit;
            /// <summary>
            /// 通道二的15位字母显示的数据
            /// </summary>
			public string[] m_strConsultMDMCHTwoLetterColumns;
            /// <summary>
            /// 是否自定义通道二的小数点位数
            /// </summary>
			public bool m_bConsultMDMCHTwoRadixPointPlace;
            /// <summary>
            /// 通道二的小数点位数
            /// </summary>
			public int m_iConsultMDMCHTwoRadixPointPlace;
            /// <summary>
            /// 通道二的归一化原始数据
            /// </summary>
			public string m_strConsultMDMCHTwoOriginalData;
            /// <summary>
            /// 通道二的归一化标度变换结果
            /// </summary>
			public string m_strConsultMDMCHTwoScalingResult;
            /// <summary>
            /// 小数点位置
            /// </summary>
			public string[] m_strConsultMDMCHTwoRadixPointPlaceAndFormtStart;
            /// <summary>
            /// 采集器剩余存储空间
            /// </summary>
            public string m_strConsultMDMCollectorRemainingStorageSpace;
            public bool m_bConsultMDMCHOneIsUserAlarm;
            public bool m_bConsultMDMCHTwoIsUserAlarm;
            /// <summary>
            /// 通道一是否用户选择模块换算通道
            /// 为了免使用Interface上级Catalog写代码，需要放在这里，不然需要加到DataCollectorDataStruct下级Catalog
            /// </summary>
			public bool m_bIsUserTransformColOne;
            /// <summary>
            /// 通道二是否用户选择模块换算通道
            /// 为了免使用Interface上级Catalog写代码，需要放在这里，不然需要加到DataCollectorDataStruct下级Catalog
            /// </summary>
			public bool m_bIsUserTransformColTwo;
		}

		public const byte m_iSaveElectricPowerOne = 0;
		public const byte m_iSaveElectricPowerTwo = 1;

		public const byte m_iCHOneCHUserOne = 0;
		public const byte m_iCHOneCHUserTwo = 1;

		public const byte m_iCHOneMeterageAreaOne = 0;
		public const byte m_iCHOneMeterageAreaTwo = 1;
		public const byte m_iCHOneMeterageAreaThree = 2;
		public const byte m_iCHOneMeterageAreaFour = 3;
		public const byte m_iCHOneMeterageAreaOneNull = 11;

		public const byte m_iCHOneWorryUnnecessarilyTemperature = 0;
		public const byte m_iCHOneWorryUnnecessarilyPressure = 1;

		public const byte m_iCHOneWarmUpTimeNone = 0;
		public const byte m_iCHOneWarmUpTimeOne = 1;
		public const byte m_iCHOneWarmUpTimeTwo = 2;

		public const byte m_iCHOneAlarmInputOn = 1;
		public const byte m_iCHOneAlarmInputOff = 0;

		public const byte m_iCHTwoCHUserOne = 0;
		public const byte m_iCHTwoCHUserTwo = 1;

		public const byte m_iCHTwoMeterageAreaOne = 0;
		public const byte m_iCHTwoMeterageAreaTwo = 1;
		public const byte m_iCHTwoMeterageAreaThree = 2;
		public const byte m_iCHTwoMeterageAreaFour = 3;

		public const byte m_iCHTwoWorryUnnecessarilyTemperature = 0;
		public const byte m_iCHTwoWorryUnnecessarilyPressure = 1;

		public const byte m_iCHTwoAlarmInputOn = 1;
		public const byte m_iCHTwoAlarmInputOff = 0;

		public const byte m_iRegisterIntervalOne = 0;
		public const byte m_iRegisterIntervalTwo = 1;
		public const byte m_iRegisterIntervalThree = 2;
		public const byte m_iRegisterIntervalFour = 3;
		public const byte m_iRegisterIntervalFive = 4;

		public const byte m_iRegisterStartMethodOne = 0;
		public const byte m_iRegisterStartMethodTwo = 1;
		public const byte m_iRegisterStartMethodThree = 2;
		public const byte m_iRegisterStopMethodOne = 0;
		public const byte m_iRegisterStopMethodTwo = 1;
		public const byte m_iRegisterStopMethodThree = 2;

		public static ArrayList m_CollectorSetShowConsultMDMStructArray = new ArrayList();

		public static PublicDataLong[] m_PublicStruct = new PublicDataLong[1];

		public static DataCollectorSetShowConsultMDMDataStruct[] GetDataCollectorSetShowConsultMDMDataStruct()
		{
			return (DataCollectorSetShowConsultMDMDataStruct[])m_CollectorSetShowConsultMDMStructArray.ToArray(typeof(DataCollectorSetShowConsultMDMDataStruct));
		}

		public static PublicDataLong[] GetPublicStruct()
		{
			return m_PublicStruct;
		}
	}
}
