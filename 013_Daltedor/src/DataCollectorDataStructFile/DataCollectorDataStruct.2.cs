/*
 * Holds the program's shared in-memory state for data collectors and the meter settings tied to
 * them. It consists of a set of static ArrayLists plus nested structs that describe what they
 * hold. Structs with instance fields (connection entries, equipment entries, meter setting
 * records) are value records meant to be boxed into those lists. Structs whose fields are all
 * static act as single global slots for the item or input currently chosen. No code here fills,
 * reads or clears anything, so callers do all of that, casting list items back to the exact struct
 * type and copying between record and slot field by field.
 */
using System.Collections;

namespace DataCollectorDataStructFile
{
    /// <summary>
    /// The constructor is empty and every list and slot below is static, so creating an instance of
    /// this class adds no state. The lists are created once when the type is first used and then
    /// shared by the whole process. Nothing here ever clears them, so a caller that refills a list
    /// without calling Clear first will keep the old entries as well. Because ArrayList stores
    /// object, each struct added is boxed. Reading one back needs a cast to the exact struct type,
    /// and a cast to any other struct throws InvalidCastException.
    /// </summary>
    class DataCollectorDataStruct                                                                                           //データコレクタデータ配List体クラス
	{
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public DataCollectorDataStruct()
        {
        }


        #region[保存メモリのリセット]
        /// <summary>
        /// データコレクタ}イン情報力結果配列
        /// </summary>
        public static ArrayList m_DataCollectorSetShowEquipmentNewsStructArray = new System.Collections.ArrayList();

        /// <summary>
        /// デ`タコレクタ接B成功配列
        /// </summary>
        public static ArrayList m_DataCollectorSetEquipmentConnectStructArray = new System.Collections.ArrayList();

        /// <summary>
        /// デ`タコレクタ接B失・配列
        /// </summary>
        public static ArrayList m_DataCollectorSetEquipmentNoConnectStructArray = new System.Collections.ArrayList();

        /// <summary>
        /// デ`タコレクタw送WMeterw送O定配列
        /// </summary>
        public static ArrayList m_DCSaveMDMESetingStructArray = new System.Collections.ArrayList();

        /// <summary>
        /// w送W全Meterw送O定配列
        /// </summary>
        public static ArrayList m_DCSaveAllMDMESetingStructArray = new System.Collections.ArrayList();

        /// <summary>
        /// デ`タコレクタw送WBのMeterw送O定配列
        /// </summary>
        public static ArrayList m_DCSaveCompareMDMESetingStructArray = new System.Collections.ArrayList();

        /// <summary>
        /// デ`タドVC装置w送WMeterw送O定配列
        /// </summary>
        public static ArrayList m_SDSaveMDMESetingStructArray = new System.Collections.ArrayList();

        /// <summary>
        /// X骋欢`タドVC装置w送WMeterw送O定配列
        /// </summary>
        public static ArrayList m_SDSaveAllMDMESetingStructArray = new System.Collections.ArrayList();

        /// <summary>
        /// デ`タドVC装置w送WキャMeterw送O定配列
        /// </summary>
        public static ArrayList m_SDSaveCompareMDMESetingStructArray = new System.Collections.ArrayList();

        /// <summary>
        /// デ`タコレクタw送WMeterw送O定x入デ`タ配列
        /// </summary>
        public static ArrayList m_ReadDCSaveMDMESetingStructArray = new System.Collections.ArrayList();

        /// <summary>
        /// デ`タドVC装置w送WMeterw送O定x入デ`タ配列
        /// </summary>
        public static ArrayList m_ReadSDSaveMDMESetingStructArray = new System.Collections.ArrayList();

        /// <summary>
        /// デ`タコレクタw送WMeterw送O定Y合表示配列
        /// </summary>
        public static ArrayList m_CollectorSetShowConsultMDMStructArray = new System.Collections.ArrayList();

        /// <summary>
        /// デ`タコレクタ接另ータ配列
        /// </summary>
        public static ArrayList m_ArrayListDataCollectSetConnectToComputerData = new System.Collections.ArrayList();

        /// <summary>
        /// デ`タコレクタ接另ータ配列
        /// </summary>
        public static ArrayList m_ArrayListDataCollectSetAndComputerCut = new System.Collections.ArrayList();

        #endregion

        #region[コメント情報バックアップ保存エリア]

        /// <summary>
        /// デ`タコレクタコメントバックアップバック配Listデ`タ
        /// </summary>
        public struct DataCollectSetAndComputerCutDataStruct
		{
			/// <summary>
			/// The struct is a plain value record, so all three strings start as null in a default
			/// instance. A caller that changes a field on a copy taken out of a list must write the
			/// copy back by index, or the stored element stays unchanged.
			/// </summary>
			public string m_strModelName;

			/// <summary>
			/// Serial number of the entry, kept as text and stored exactly as assigned, with no
			/// parsing or format check in this type.
			/// </summary>
			public string m_strSerialNumber;

			/// <summary>
			/// Free-text comment carried next to the model name and serial number, null until a
			/// caller sets it.
			/// </summary>
			public string m_strMachineGenusComment;
		}

        /// <summary>
        /// デ`タコレクタ接另ータ
        /// </summary>
        public struct DataCollectSetConnectToComputerDataStruct
		{
			/// <summary>
			/// This struct has the same three string fields as the struct above but is a separate
			/// type, so a boxed element of one cannot be cast to the other. Converting between them
			/// means copying each field.
			/// </summary>
			public string m_strModelName;

			/// <summary>
			/// Serial number for this connection entry, stored as text and not checked here.
			/// </summary>
			public string m_strSerialNumber;

			/// <summary>
			/// Comment for this connection entry, null in a default instance.
			/// </summary>
			public string m_strMachineGenusComment;
		}

        /// <summary>
        /// デ`タコレクタw送W配MeterO定}イン情報選取
        /// </summary>
        public struct DataCollectorCompilationMDMSCheckecSelectStruct
		{
			/// <summary>
			/// The fields are static, so this struct holds no per-instance data and works as one
			/// global slot reached through the type name. Writing any field replaces the value
			/// every other reader sees, and an instance created with new carries nothing.
			/// </summary>
			public static string m_strCompilationMDMSSelectModeName;

			/// <summary>
			/// Global serial number paired with the mode name above. The two are set independently,
			/// so nothing keeps them consistent with each other.
			/// </summary>
			public static string m_strCompilationMDMSSetSelectSerialNumber;

			/// <summary>
			/// Global comment for the same selection, left null until some caller assigns it.
			/// </summary>
			public static string m_strCompilationMDMSMachineGenusComment;
		}

        /// <summary>
        /// デ`タコレクタキャMeterO定}イン情報選取
        /// </summary>
        public struct DataCollectorConsultMDMSCheckecSelectStruct
		{
			/// <summary>
			/// This slot parallels the compilation selection above but has separate storage.
			/// Setting one never updates the other, so code that needs both in step must write
			/// both.
			/// </summary>
			public static string m_strConsultMDMSSelectModeName;

			/// <summary>
			/// Global serial number for this selection, shared by every reader.
			/// </summary>
			public static string m_strConsultMDMSSetSelectSerialNumber;

            /// <summary>
            /// Global comment for this selection, null until assigned.
            /// </summary>
            public static string m_strConsultMDMSMachineGenusComment;
        }

		/// <summary>
		/// デ`タコレクタ斯pいる
		/// </summary>
        public struct DataCollectorSetCurrentSelectEquipmentDataStruct
        {
            /// <summary>
            /// A static slot holding the equipment currently chosen. Its string fields mirror the
            /// instance fields of DataCollectorSetEquipmentDataStruct below, but the two cannot be
            /// assigned directly. Moving a record into this slot means copying each field.
            /// </summary>
            public static string m_strDataCollectorSetCurrentSelectModelName;

            /// <summary>
            /// Serial number of the current selection, shared globally.
            /// </summary>
            public static string m_strDataCollectorSetCurrentSelectSerialNumber;

            /// <summary>
            /// Comment of the current selection, null until set.
            /// </summary>
            public static string m_strDataCollectorSetCurrentSelectMachineGenusComment;

            /// <summary>
            /// A static bool starts as false. Until a caller sets it, readers see false whether or
            /// not any equipment has been selected.
            /// </summary>
            public static bool m_bDataCollectorSetCurrentSelectAndSytemTimeCconsistent;
        }

        /// <summary>
        /// PCと接Bした_证_したデ`タコレクタ情
        /// </summary>
        public struct DataCollectorSetEquipmentDataStruct
        {
            /// <summary>
            /// Instance counterpart of the static current selection above, so each boxed record in
            /// a list keeps its own model name, serial number, comment and flag.
            /// </summary>
            public string m_strDataCollectorSetEquipmentModelName;

            /// <summary>
            /// Serial number of this equipment record, as text.
            /// </summary>
            public string m_strDataCollectorSetEquipmentSerialNumber;

            /// <summary>
            /// Comment of this equipment record, null in a default instance.
            /// </summary>
            public string m_strDataCollectorSetEquipmentMachineGenusComment;

            /// <summary>
            /// Per-record form of the bool in the current-selection slot. It defaults to false in a
            /// fresh record.
            /// </summary>
            public bool m_bDataCollectorSetAndSytemTimeCconsistent;
        }

        /// <summary>
        /// キャMeterO定}イン情f
        /// </summary>
        public struct DataCollectorSetShowConsultMDMDataStruct
        {
            /// <summary>
            /// A large value record with one block of settings per channel (CHOne, CHTwo), followed
            /// by scaling and alarm flags. Many numeric-looking settings are kept as strings, so
            /// consumers must parse them, and a null string in a default instance has to be handled
            /// before parsing.
            /// </summary>
            public string m_strConsultMDMSetModelName;

            public string m_strConsultMDMSetSerialNumber;

            public string m_strConsultMDMSetMachineGenusComment;

            /// <summary>
            /// Stored as an int code. No range or meaning is enforced here, and a default record
            /// holds 0.
            /// </summary>
            public int m_iConsultMDMSetSaveElectricPowerSet;

            public string m_strConsultMDMSetCHOneRemark;

            public string m_strConsultMDMSetCHTwoRemark;

            /// <summary>
            /// First field of the CHOne block. The CHTwo block starting at
            /// m_iConsultMDMSetCHTwoCHUser has the same shape except for the warm-up time.
            /// </summary>
            public int m_iConsultMDMSetCHOneCHUser;

            public int m_iConsultMDMSetCHOneMeterageArea;

            public int m_iConsultMDMSetCHOneWorryUnnecessarily;

            /// <summary>
            /// Only CHOne has a warm-up time field. Every settings struct in this class keeps it
            /// for CHOne alone, so code that loops over both channels must not expect a CHTwo
            /// version.
            /// </summary>
            public int m_iConsultMDMSetCHOneWarmUpTime;

            public string m_strConsultMDMSetCHOneScalingA;

            public string m_strConsultMDMSetCHOneScalingB;

            public string m_strConsultMDMSetCHOneScalingUnit;

            /// <summary>
            /// The limit values are strings, not numbers. Comparing them needs parsing, and a
            /// lexical comparison of "100" and "20" would put "100" first.
            /// </summary>
            public string m_strConsultMDMSetCHOneUpperLimitValue;

            public string m_strConsultMDMSetCHOneLowerLimitValue;

            public int m_iConsultMDMSetCHOneAlarmInput;

            /// <summary>
            /// Start of the CHTwo block, which mirrors the CHOne fields from
            /// m_iConsultMDMSetCHOneCHUser on, apart from the warm-up time.
            /// </summary>
            public int m_iConsultMDMSetCHTwoCHUser;

            public int m_iConsultMDMSetCHTwoMeterageArea;

            public int m_iConsultMDMSetCHTwoWorryUnnecessarily;

            public string m_strConsultMDMSetCHTwoScalingA;

            public string m_strConsultMDMSetCHTwoScalingB;

            public string m_strConsultMDMSetCHTwoScalingUnit;

            public string m_strConsultMDMSetCHTwoUpperLimitValue;

            public string m_strConsultMDMSetCHTwoLowerLimitValue;

            public int m_iConsultMDMSetCHTwoAlarmInput;

            /// <summary>
            /// The register interval is text while the start and stop methods next to it are int
            /// codes, so the two kinds of field need different handling when copied or shown.
            /// </summary>
            public string m_strConsultMDMSetRegisterInterval;

            /// <summary>
            /// m_iSaveHour keeps the same name in every settings struct here, unlike the
            /// surrounding fields whose prefixes change from struct to struct.
            /// </summary>
            public int m_iSaveHour;

            public int m_iConsultMDMSetRegisterStartMethod;

            public string m_strConsultMDMSetRegisterStartTime;

            public int m_iConsultMDMSetRegisterStopMethod;

            public string m_strConsultMDMSetRegisterStopTime;

            /// <summary>
            /// Defaults to false in a fresh record.
            /// </summary>
            public bool m_bConsultMDMSetSavePrecontractTimeData;

            /// <summary>
            /// Int code for the register mode, 0 in a default record, with no range check in this
            /// type.
            /// </summary>
            public int m_iConsultMDMSetRegisterMode;

            //以下はスケ`リングのパラメ`タ

            public bool m_bConsultMDMCHOneIsUsrScaling;						                                                //CH1はユ`ザスケ`リングするかどうかのフラグ

            /// <summary>
            /// The scaling fields are text throughout, so any arithmetic on A and B happens in
            /// callers after parsing.
            /// </summary>
            public string m_strConsultMDMCHOneOriginalDataA;                                                                //CH1元デO定デ`タＡ

            public string m_strConsultMDMCHOneOriginalDataB;                                                                //CH1元デO定デ`タＢ

            public string m_strConsultMDMCHOneScalingResultA;				                                                //CH1スケ`リング演算浃悉Ａ

            public string m_strConsultMDMCHOneScalingResultB;                                                               //CH1スケ`リング演算浃悉Ｂ

            public string m_strConsultMDMCHOneCoefficientAUnit;				                                                //CH1スケ`リング用のＡの三Y位ⅳ任

            public string m_strConsultMDMCHOneAssistantUnit;				                                                //CH1スケ`リング用の右三Y位ⅳ任

            public string m_strConsultMDMCHOneLetterColumns;				                                                //CH1スケ`リング用の文字列

            /// <summary>
            /// A bool and an int share the RadixPointPlace stem. They are separate fields, and
            /// setting one does not update the other.
            /// </summary>
            public bool m_bConsultMDMCHOneRadixPointPlace;					                                                //CH1スケ`リングデ`タ小点点演算テ`ブルの沓

            /// <summary>
            /// Integer half of the radix point pair. It stays 0 until assigned, which a reader
            /// cannot tell apart from a deliberate 0.
            /// </summary>
            public int m_iConsultMDMCHOneRadixPointPlace;					                                                //CH1スケ`リングデ`タ小点点演算テ`ブル整数
                                                 
            public string m_strConsultMDMCHOneOriginalData;                                                                 //CH1元デO定デ`タ文字列

            public string m_strConsultMDMCHOneScalingResult;				                                                //CH1スケ`リング浃悉胜小数点をすべて含める

            /// <summary>
            /// Per-channel flag for CHOne without a trailing comment. Its CHTwo twin is
            /// m_bIsUserTransformColTwo, and both default to false.
            /// </summary>
            public bool m_bIsUserTransformColOne;

            /// <summary>
            /// Start of the CHTwo scaling block. It mirrors the CHOne scaling fields above one for
            /// one.
            /// </summary>
            public bool m_bConsultMDMCHTwoIsUsrScaling;						                                                //CH2はユ`ザスケ`リングするかどうかのフラグ
                                                 
            public string m_strConsultMDMCHTwoOriginalDataA;			                                                    //CH2元デO定デ`タＡ
                                                 
            public string m_strConsultMDMCHTwoOriginalDataB;			                                                    //CH2元デO定デ`タＢ
                                                 
            public string m_strConsultMDMCHTwoScalingResultA;			                                                    //CH2スケ`リング演算浃悉Ａ
                                                 
            public string m_strConsultMDMCHTwoScalingResultB;			                                                    //CH2スケ`リング演算浃悉Ｂ

            public string m_strConsultMDMCHTwoCoefficientAUnit;				                                                //CH2スケ`リング用のＡの三Y位ⅳ任

            public string m_strConsultMDMCHTwoAssistantUnit;				                                                //CH2スケ`リング用の右三Y位ⅳ任

            public string m_strConsultMDMCHTwoLetterColumns;				                                                //CH2スケ`リング用の文字列

            public bool m_bConsultMDMCHTwoRadixPointPlace;					                                                //CH2スケ`リングデ`タ小点点演算テ`ブルの沓

            /// <summary>
            /// Integer half of the CHTwo radix point pair, independent of the bool above it.
            /// </summary>
            public int m_iConsultMDMCHTwoRadixPointPlace;					                                                //CH2スケ`リングデ`タ小点点演算テ`ブル整数
                                                 
            public string m_strConsultMDMCHTwoOriginalData;                                                                 //CH2元デO定デ`タ文字列

            public string m_strConsultMDMCHTwoScalingResult;				                                                //CH2スケ`リング浃悉胜小数点をすべて含める

            /// <summary>
            /// CHTwo counterpart of m_bIsUserTransformColOne, false by default.
            /// </summary>
            public bool m_bIsUserTransformColTwo;

            //以下はアラームブザ`設定

            public bool m_bConsultMDMCHOneIsUserAlarm;                                                                      //CH1にはアラ`ムブザがあるかどうかのフラグ

            /// <summary>
            /// CHTwo alarm flag, paired with the CHOne alarm flag just above and likewise false in
            /// a fresh record.
            /// </summary>
            public bool m_bConsultMDMCHTwoIsUserAlarm;
        }

		/// <summary>
		/// デ`タコレクタMeterw送O定表示}イン情f
		/// </summary>
		public struct DataCollectorSetShowEquipmentCheckecSelectStruct
		{
			/// <summary>
			/// Another all-static slot for a selected entry. Its three strings are global and
			/// overwritten by each new selection.
			/// </summary>
			public static string m_strDataCollectorSetSelectModeName;

			/// <summary>
			/// Global serial number of this selection.
			/// </summary>
			public static string m_strDataCollectorSetSelectSerialNumber;

			/// <summary>
			/// Global comment of this selection, null until assigned.
			/// </summary>
			public static string m_strDataCollectorSetSelectMachineGenusComment;
		}

		/// <summary>
		/// デ`タコレクタMeterw送データ表示表示内容タクス
		/// </summary>
		public struct DataCollectorSetShowEquipmentTaxisStruct
		{
			/// <summary>
			/// Three global bools that all start as false. Any display logic reading them sees
			/// false until a caller sets them.
			/// </summary>
			public static bool m_bDataCollectorEquipmentTypeNmaeTaxis;

			/// <summary>
			/// Independent of the flag above, so setting one leaves the other unchanged.
			/// </summary>
			public static bool m_bDataCollectorEquipmentMachineGenusTaxis;

			/// <summary>
			/// Also false by default, and set separately from the two flags before it.
			/// </summary>
			public static bool m_bDataCollectorShowNoConnectwEquipment;
		}

        /// <summary>
        /// デ`タコレクタw送WMeterw送O定取りc込みデ`タ
        /// </summary>
        public struct ReadCollectorSaveMDMESetingDataStruct
        {
            /// <summary>
            /// This record adds a per-row bool ahead of the settings. It defaults to false, so rows
            /// added without setting it read as not selected.
            /// </summary>
            public bool m_bReadIsSelect;

            /// <summary>
            /// This struct carries two comment strings, this one and
            /// m_strReadMDMMachineGenusComment below. They are separate fields and are filled
            /// independently.
            /// </summary>
            public string m_strReadDCSaveMDMMachineGenusComment;

            /// <summary>
            /// Model name for the settings row, as text.
            /// </summary>
            public string m_strReadMDMModelName;

            public string m_strReadMDMSerialNumber;

            /// <summary>
            /// Second comment field in this record, distinct from
            /// m_strReadDCSaveMDMMachineGenusComment above.
            /// </summary>
            public string m_strReadMDMMachineGenusComment;

            public int m_iReadMDMSaveElectricPowerSet;

            public string m_strReadMDMCHOneRemark;

            public string m_strReadMDMCHTwoRemark;

            public int m_iReadMDMCHOneCHUser;

            public int m_iReadMDMCHOneMeterageArea;

            public int m_iReadMDMCHOneWorryUnnecessarily;

            /// <summary>
            /// As in every settings struct here, only CHOne has a warm-up time.
            /// </summary>
            public int m_iReadMDMCHOneWarmUpTime;

            public string m_strReadMDMCHOneScalingA;

            public string m_strReadMDMCHOneScalingB;

            public string m_strReadMDMCHOneScalingUnit;

            public string m_strReadMDMCHOneUpperLimitValue;

            public string m_strReadMDMCHOneLowerLimitValue;

            public int m_iReadMDMCHOneAlarmInput;

            public int m_iReadMDMCHTwoCHUser;

            public int m_iReadMDMCHTwoMeterageArea;

            public int m_iReadMDMCHTwoWorryUnnecessarily;

            public string m_strReadMDMCHTwoScalingA;

            public string m_strReadMDMCHTwoScalingB;

            public string m_strReadMDMCHTwoScalingUnit;

            public string m_strReadMDMCHTwoUpperLimitValue;

            public string m_strReadMDMCHTwoLowerLimitValue;

            public int m_iReadMDMCHTwoAlarmInput;

            /// <summary>
            /// The interval is held as text, unlike the int start and stop method codes that
            /// follow.
            /// </summary>
            public string m_strReadMDMRegisterInterval;

            /// <summary>
            /// Same name as the hour field in the other settings structs, which makes this one of
            /// the few fields that can be matched by name when copying.
            /// </summary>
            public int m_iSaveHour;

            public int m_iReadMDMRegisterStartMethod;

            public string m_strReadMDMRegisterStartTime;

            public int m_iReadMDMRegisterStopMethod;

            public string m_strReadMDMRegisterStopTime;

            public bool m_bReadMDMPrecontractTimeData;

            /// <summary>
            /// Int register mode code, 0 by default.
            /// </summary>
            public int m_iReadMDMRegisterMode;

            //以下はスケ`リングのパラメ`タ

            public bool m_bMDMCHOneIsUsrScaling;						                                                //CH1はユ`ザスケ`リングするかどうかのフラグ

            /// <summary>
            /// Scaling parameters begin here under the shorter m_strMDM prefix, while the fields
            /// above use m_strReadMDM. Copy code has to map the names by hand.
            /// </summary>
            public string m_strMDMCHOneOriginalDataA;				                                                        //CH1元デO定デ`タＡ
                                    
            public string m_strMDMCHOneOriginalDataB;				                                                        //CH1元デO定デ`タＢ
                                    
            public string m_strMDMCHOneScalingResultA;				                                                        //CH1スケ`リング演算浃悉Ａ
                                    
            public string m_strMDMCHOneScalingResultB;				                                                        //CH1スケ`リング演算浃悉Ｂ

            public string m_strMDMCHOneCoefficientAUnit;				                                                    //CH1スケ`リング用のＡの三Y位ⅳ任

            public string m_strMDMCHOneAssistantUnit;					                                                    //CH1スケ`リング用の右三Y位ⅳ任

            public string m_strMDMCHOneLetterColumns;					                                                    //CH1スケ`リング用の文字列

            public bool m_bMDMCHOneRadixPointPlace;					                                                        //CH1スケ`リングデ`タ小点点演算テ`ブルの沓

            public int m_iMDMCHOneRadixPointPlace;						                                                    //CH1スケ`リングデ`タ小点点演算テ`ブル整数
                                    
            public string m_strMDMCHOneOriginalData;					                                                    //CH1元デO定デ`タ文字列

            public string m_strMDMCHOneScalingResult;					                                                    //CH1スケ`リング浃悉胜小数点をすべて含める

            /// <summary>
            /// CHOne transform flag, false in a default record.
            /// </summary>
            public bool m_bIsUserTransformColOne;

            public bool m_bMDMCHTwoIsUsrScaling;				                                                            //CH2はユ`ザスケ`リングするかどうかのフラグ
                                    
            public string m_strMDMCHTwoOriginalDataA;					                                                    //CH2元デO定デ`タＡ
                                    
            public string m_strMDMCHTwoOriginalDataB;					                                                    //CH2元デO定デ`タＢ
                                    
            public string m_strMDMCHTwoScalingResultA;				                                                        //CH2スケ`リング演算浃悉Ａ
                                    
            public string m_strMDMCHTwoScalingResultB;													                    //CH2スケ`リング演算浃悉Ｂ

            public string m_strMDMCHTwoCoefficientAUnit;												                    //CH2スケ`リング用のＡの三Y位ⅳ任

            public string m_strMDMCHTwoAssistantUnit;													                    //CH2スケ`リング用の右三Y位ⅳ任

            public string m_strMDMCHTwoLetterColumns;													                    //CH2スケ`リング用の文字列

            public bool m_bMDMCHTwoRadixPointPlace;						                                                    //CH2スケ`リングデ`タ小点点演算テ`ブルの沓

            public int m_iMDMCHTwoRadixPointPlace;						                                                    //CH2スケ`リングデ`タ小点点演算テ`ブル整数
                                    
            public string m_strMDMCHTwoOriginalData;					                                                    //CH2元デO定デ`タ文字列

            public string m_strMDMCHTwoScalingResult;					                                                    //CH2スケ`リング浃悉胜小数点をすべて含める

            /// <summary>
            /// CHTwo transform flag, false in a default record.
            /// </summary>
            public bool m_bIsUserTransformColTwo;

            //以下はアラームブザ`設定

            public bool m_bMDMCHOneIsUserAlarm;						                                                        //CH1にはアラ`ムブザがあるかどうかのフラグ

            /// <summary>
            /// Last field of the read record. A default instance has both alarm flags false.
            /// </summary>
            public bool m_bMDMCHTwoIsUserAlarm;                                                                             //CH2にはアラ`ムブザがあるかどうかのフラグ
        }

        /// <summary>
        /// デ`タドVC装置w送WMeterO定xられているの氓メモリ
        /// </summary>
        public struct SDSaveMDMSetCurrentInputDataStruct
        {
            /// <summary>
            /// An all-static slot holding one set of settings being entered. It adds the data
            /// collector mode name and serial number, plus a send flag, to the per-channel
            /// settings. Its field names match SaveMDMSetCurrentInputDataStruct below, but the
            /// storage is separate, so the struct name must always qualify the field.
            /// </summary>
            public static string m_strInputDataCollectorModeName;

            /// <summary>
            /// Global data collector serial number for the input in progress.
            /// </summary>
            public static string m_strInputDataCollectorSerialNumber;

            public static string m_strInputMDMSetModelName;

            public static string m_strInputMDMSetSerialNumber;

            public static string m_strInputMDMSetMachineGenusComment;

            public static int m_iInputMDMSetSaveElectricPowerSet;

            public static string m_strInputMDMSetCHOneRemark;

            public static string m_strInputMDMSetCHTwoRemark;

            /// <summary>
            /// Static bool with no counterpart in the read and consult records, so copying from
            /// those leaves it at whatever it last held.
            /// </summary>
            public static bool m_bInputMDMSendMinitypeDataMenterRemark;

            public static int m_iInputMDMSetCHOneCHUser;

            public static int m_iInputMDMSetCHOneMeterageArea;

            public static int m_iInputMDMSetCHOneWorryUnnecessarily;

            public static int m_iInputMDMSetCHOneWarmUpTime;

            public static string m_strInputMDMSetCHOneScalingA;

            public static string m_strInputMDMSetCHOneScalingB;

            public static string m_strInputMDMSetCHOneScalingUnit;

            public static string m_strInputMDMSetCHOneUpperLimitValue;

            public static string m_strInputMDMSetCHOneLowerLimitValue;

            public static int m_iInputMDMSetCHOneAlarmInput;

            public static int m_iInputMDMSetCHTwoCHUser;

            public static int m_iInputMDMSetCHTwoMeterageArea;

            public static int m_iInputMDMSetCHTwoWorryUnnecessarily;

            public static string m_strInputMDMSetCHTwoScalingA;

            public static string m_strInputMDMSetCHTwoScalingB;

            public static string m_strInputMDMSetCHTwoScalingUnit;

            public static string m_strInputMDMSetCHTwoUpperLimitValue;

            public static string m_strInputMDMSetCHTwoLowerLimitValue;

            public static int m_iInputMDMSetCHTwoAlarmInput;

            public static string m_strInputMDMSetRegisterInterval;

            /// <summary>
            /// Static hour value shared by every reader of this slot.
            /// </summary>
            public static int m_iSaveHour;

            public static int m_iInputMDMSetRegisterStartMethod;

            public static string m_strInputMDMSetRegisterStartTime;

            public static int m_iInputMDMSetRegisterStopMethod;

            public static string m_strInputMDMSetRegisterStopTime;

            public static bool m_bInputMDMSetSavePrecontractTimeData;

            /// <summary>
            /// Global register mode code, 0 until assigned.
            /// </summary>
            public static int m_iInputMDMSetRegisterMode;

            //以下はスケ`リングのパラメ`タ

            public static bool m_bInputMDMCHOneIsUsrScaling;						                                                //CH1はユ`ザスケ`リングするかどうかのフラグ

            public static string m_strInputMDMCHOneOriginalDataA;					                                                //CH1元デO定デ`タＡ
                                                             
            public static string m_strInputMDMCHOneOriginalDataB;					                                                //CH1元デO定デ`タＢ
                                                             
            public static string m_strInputMDMCHOneScalingResultA;					                                                        //CH1スケ`リング演算浃悉Ａ
                                                             
            public static string m_strInputMDMCHOneScalingResultB;				                                                    //CH1スケ`リング演算浃悉Ｂ

            public static string m_strInputMDMCHOneCoefficientAUnit;				                                                //CH1スケ`リング用のＡの三Y位ⅳ任

            public static string m_strInputMDMCHOneAssistantUnit;					                                                //CH1スケ`リング用の右三Y位ⅳ任

            public static string m_strInputMDMCHOneLetterColumns;					                                                //CH1スケ`リング用の文字列

            public static bool m_bInputMDMCHOneRadixPointPlace;						                                                //CH1スケ`リングデ`タ小点点演算テ`ブルの沓

            public static int m_iInputMDMCHOneRadixPointPlace;						                                                //CH1スケ`リングデ`タ小点点演算テ`ブル整数
                                                             
            public static string m_strInputMDMCHOneOriginalData;					                                                        //CH1元デO定デ`タ文字列

            public static string m_strInputMDMCHOneScalingResult;					                                                //CH1スケ`リング浃悉胜小数点をすべて含める

            /// <summary>
            /// Global CHOne transform flag, false until set.
            /// </summary>
            public static bool m_bIsUserTransformColOne;

            public static bool m_bInputMDMCHTwoIsUsrScaling;				                                                        //CH2はユ`ザスケ`リングするかどうかのフラグ
                                                             
            public static string m_strInputMDMCHTwoOriginalDataA;					                                                //CH2元デO定デ`タＡ
                                                             
            public static string m_strInputMDMCHTwoOriginalDataB;					                                                //CH2元デO定デ`タＢ
                                                             
            public static string m_strInputMDMCHTwoScalingResultA;					                                                        //CH2スケ`リング演算浃悉Ａ
                                                             
            public static string m_strInputMDMCHTwoScalingResultB;											                        //CH2スケ`リング演算浃悉Ｂ

            public static string m_strInputMDMCHTwoCoefficientAUnit;										                        //CH2スケ`リング用のＡの三Y位ⅳ任

            public static string m_strInputMDMCHTwoAssistantUnit;											                        //CH2スケ`リング用の右三Y位ⅳ任

            public static string m_strInputMDMCHTwoLetterColumns;											                        //CH2スケ`リング用の文字列

            public static bool m_bInputMDMCHTwoRadixPointPlace;										                                //CH2スケ`リングデ`タ小点点演算テ`ブルの沓

            public static int m_iInputMDMCHTwoRadixPointPlace;										                                //CH2スケ`リングデ`タ小点点演算テ`ブル整数
                                                             
            public static string m_strInputMDMCHTwoOriginalData;					                                                //CH2元デO定デ`タ文字列

            public static string m_strInputMDMCHTwoScalingResult;					                                                //CH2スケ`リング浃悉胜小数点をすべて含める

            public static bool m_bIsUserTransformColTwo;

            //以下はアラームブザ`設定

            public static bool m_bInputMDMCHOneIsUserAlarm;							                                                        //CH1にはアラ`ムブザがあるかどうかのフラグ

            /// <summary>
            /// Global CHTwo alarm flag. Like every static here, it keeps its last value until
            /// overwritten, so leftovers from an earlier input stay visible.
            /// </summary>
            public static bool m_bInputMDMCHTwoIsUserAlarm;                                                                 //CH2にはアラ`ムブザがあるかどうかのフラグ
        }

        /// <summary>
        /// 0指令w送WMeterO定デ`タ
        /// </summary>
        public struct SaveMDMESetingDataStruct
        {
            /// <summary>
            /// Instance record with the same fields as the static input slots, under the m_strMDM
            /// and m_iMDM prefixes. It can be boxed into a list as one saved settings row, and
            /// filling it from a slot takes one assignment per field.
            /// </summary>
            public string m_strDataCollectorModeName;

            /// <summary>
            /// Data collector serial number stored per record.
            /// </summary>
            public string m_strDataCollectorSerialNumber;

            public string m_strMDMModelName;

            public string m_strMDMSerialNumber;

            /// <summary>
            /// Comment for the meter entry in this record.
            /// </summary>
            public string m_strMDMMachineGenusComment;

            public int m_iMDMSaveElectricPowerSet;

            public string m_strMDMCHOneRemark;

            public string m_strMDMCHTwoRemark;

            /// <summary>
            /// Per-record form of the send flag in the static input slots, false in a default
            /// record.
            /// </summary>
            public bool m_bMDMSendMinitypeDataMenterRemark;

            public int m_iMDMCHOneCHUser;

            public int m_iMDMCHOneMeterageArea;

            public int m_iMDMCHOneWorryUnnecessarily;

            /// <summary>
            /// As in the other settings structs, only CHOne has a warm-up time.
            /// </summary>
            public int m_iMDMCHOneWarmUpTime;

            public string m_strMDMCHOneScalingA;

            public string m_strMDMCHOneScalingB;

            public string m_strMDMCHOneScalingUnit;

            public string m_strMDMCHOneUpperLimitValue;

            public string m_strMDMCHOneLowerLimitValue;

            public int m_iMDMCHOneAlarmInput;

            public int m_iMDMCHTwoCHUser;

            public int m_iMDMCHTwoMeterageArea;

            public int m_iMDMCHTwoWorryUnnecessarily;

            public string m_strMDMCHTwoScalingA;

            public string m_strMDMCHTwoScalingB;

            public string m_strMDMCHTwoScalingUnit;

            public string m_strMDMCHTwoUpperLimitValue;

            public string m_strMDMCHTwoLowerLimitValue;

            public int m_iMDMCHTwoAlarmInput;

            public string m_strMDMRegisterInterval;

            /// <summary>
            /// Hour field with the shared name m_iSaveHour.
            /// </summary>
            public int m_iSaveHour;

            public int m_iMDMRegisterStartMethod;

            public string m_strMDMRegisterStartTime;

            public int m_iMDMRegisterStopMethod;

            public string m_strMDMRegisterStopTime;

            /// <summary>
            /// Named m_bMDMPrecontractTimeData here but m_bInputMDMSetSavePrecontractTimeData in
            /// the static slots. Code that copies between them must map the names explicitly.
            /// </summary>
            public bool m_bMDMPrecontractTimeData;

            /// <summary>
            /// Register mode int, 0 in a fresh record.
            /// </summary>
            public int m_iMDMRegisterMode;

            //以下はスケ`リングのパラメ`タ

            public bool m_bMDMCHOneIsUsrScaling;						                                                //CH1はユ`ザスケ`リングするかどうかのフラグ

            public string m_strMDMCHOneOriginalDataA;				                                                        //CH1元デO定デ`タＡ

            public string m_strMDMCHOneOriginalDataB;				                                                        //CH1元デO定デ`タＢ

            public string m_strMDMCHOneScalingResultA;				                                                        //CH1スケ`リング演算浃悉Ａ

            public string m_strMDMCHOneScalingResultB;				                                                        //CH1スケ`リング演算浃悉Ｂ

            public string m_strMDMCHOneCoefficientAUnit;				                                                    //CH1スケ`リング用のＡの三Y位ⅳ任

            public string m_strMDMCHOneAssistantUnit;					                                                    //CH1スケ`リング用の右三Y位ⅳ任

            public string m_strMDMCHOneLetterColumns;					                                                    //CH1スケ`リング用の文字列

            public bool m_bMDMCHOneRadixPointPlace;					                                                        //CH1スケ`リングデ`タ小点点演算テ`ブルの沓

            public int m_iMDMCHOneRadixPointPlace;						                                                    //CH1スケ`リングデ`タ小点点演算テ`ブル整数

            public string m_strMDMCHOneOriginalData;					                                                    //CH1元デO定デ`タ文字列

            public string m_strMDMCHOneScalingResult;					                                                    //CH1スケ`リング浃悉胜小数点をすべて含める

            /// <summary>
            /// CHOne transform flag per record, false by default.
            /// </summary>
            public bool m_bIsUserTransformColOne;

            public bool m_bMDMCHTwoIsUsrScaling;						                                                //CH2はユ`ザスケ`リングするかどうかのフラグ

            public string m_strMDMCHTwoOriginalDataA;				                                                        //CH2元デO定デ`タＡ

            public string m_strMDMCHTwoOriginalDataB;				                                                        //CH2元デO定デ`タＢ

            public string m_strMDMCHTwoScalingResultA;				                                                        //CH2スケ`リング演算浃悉Ａ

            public string m_strMDMCHTwoScalingResultB;				                                                        //CH2スケ`リング演算浃悉Ｂ

            public string m_strMDMCHTwoCoefficientAUnit;				                                                    //CH2スケ`リング用のＡの三Y位ⅳ任

            public string m_strMDMCHTwoAssistantUnit;					                                                    //CH2スケ`リング用の右三Y位ⅳ任

            public string m_strMDMCHTwoLetterColumns;					                                                    //CH2スケ`リング用の文字列

            public bool m_bMDMCHTwoRadixPointPlace;					                                                        //CH2スケ`リングデ`タ小点点演算テ`ブルの沓

            public int m_iMDMCHTwoRadixPointPlace;						                                                    //CH2スケ`リングデ`タ小点点演算テ`ブル整数

            public string m_strMDMCHTwoOriginalData;					                                                    //CH2元デO定デ`タ文字列

            public string m_strMDMCHTwoScalingResult;					                                                    //CH2スケ`リング浃悉胜小数点をすべて含める

            /// <summary>
            /// CHTwo transform flag per record, false by default.
            /// </summary>
            public bool m_bIsUserTransformColTwo;

            //以下はアラームブザ`設定

            public bool m_bMDMCHOneIsUserAlarm;						                                                        //CH1にはアラ`ムブザがあるかどうかのフラグ

            /// <summary>
            /// Last field of the saved-settings record. Both alarm flags start as false.
            /// </summary>
            public bool m_bMDMCHTwoIsUserAlarm;                                                                             //CH2にはアラ`ムブザがあるかどうかのフラグ
        }

        /// <summary>
        /// 0指令w送WMeterO定xられているの氓メモリ
        /// </summary>
        public struct SaveMDMSetCurrentInputDataStruct
        {
            /// <summary>
            /// A second all-static input slot with field names identical to
            /// SDSaveMDMSetCurrentInputDataStruct. Writing through one struct name never changes
            /// the other, so code must use the intended struct name.
            /// </summary>
            public static string m_strInputDataCollectorModeName;

            /// <summary>
            /// Global data collector serial number for this input slot.
            /// </summary>
            public static string m_strInputDataCollectorSerialNumber;

            public static string m_strInputMDMSetModelName;

            public static string m_strInputMDMSetSerialNumber;

            public static string m_strInputMDMSetMachineGenusComment;

            public static int m_iInputMDMSetSaveElectricPowerSet;

            public static string m_strInputMDMSetCHOneRemark;

            public static string m_strInputMDMSetCHTwoRemark;

            /// <summary>
            /// Global send flag for this slot, separate from the field of the same name in the
            /// other input slot.
            /// </summary>
            public static bool m_bInputMDMSendMinitypeDataMenterRemark;

            public static int m_iInputMDMSetCHOneCHUser;

            public static int m_iInputMDMSetCHOneMeterageArea;

            public static int m_iInputMDMSetCHOneWorryUnnecessarily;

            public static int m_iInputMDMSetCHOneWarmUpTime;

            public static string m_strInputMDMSetCHOneScalingA;

            public static string m_strInputMDMSetCHOneScalingB;

            public static string m_strInputMDMSetCHOneScalingUnit;

            public static string m_strInputMDMSetCHOneUpperLimitValue;

            public static string m_strInputMDMSetCHOneLowerLimitValue;

            public static int m_iInputMDMSetCHOneAlarmInput;

            public static int m_iInputMDMSetCHTwoCHUser;

            public static int m_iInputMDMSetCHTwoMeterageArea;

            public static int m_iInputMDMSetCHTwoWorryUnnecessarily;

            public static string m_strInputMDMSetCHTwoScalingA;

            public static string m_strInputMDMSetCHTwoScalingB;

            public static string m_strInputMDMSetCHTwoScalingUnit;

            public static string m_strInputMDMSetCHTwoUpperLimitValue;

            public static string m_strInputMDMSetCHTwoLowerLimitValue;

            public static int m_iInputMDMSetCHTwoAlarmInput;

            public static string m_strInputMDMSetRegisterInterval;

            /// <summary>
            /// Static hour value, shared by all readers of this slot.
            /// </summary>
            public static int m_iSaveHour;

            public static int m_iInputMDMSetRegisterStartMethod;

            public static string m_strInputMDMSetRegisterStartTime;

            public static int m_iInputMDMSetRegisterStopMethod;

            public static string m_strInputMDMSetRegisterStopTime;

            public static bool m_bInputMDMSetSavePrecontractTimeData;

            /// <summary>
            /// Global register mode code, 0 until set.
            /// </summary>
            public static int m_iInputMDMSetRegisterMode;

            //以下はスケ`リングのパラメ`タ

            public static bool m_bInputMDMCHOneIsUsrScaling;						                                                //CH1はユ`ザスケ`リングするかどうかのフラグ

            public static string m_strInputMDMCHOneOriginalDataA;					                                                //CH1元デO定デ`タＡ

            public static string m_strInputMDMCHOneOriginalDataB;					                                                //CH1元デO定デ`タＢ

            public static string m_strInputMDMCHOneScalingResultA;					                                                        //CH1スケ`リング演算浃悉Ａ

            public static string m_strInputMDMCHOneScalingResultB;				                                                    //CH1スケ`リング演算浃悉Ｂ

            public static string m_strInputMDMCHOneCoefficientAUnit;				                                                //CH1スケ`リング用のＡの三Y位ⅳ任

            public static string m_strInputMDMCHOneAssistantUnit;					                                                //CH1スケ`リング用の右三Y位ⅳ任

            public static string m_strInputMDMCHOneLetterColumns;					                                                //CH1スケ`リング用の文字列

            public static bool m_bInputMDMCHOneRadixPointPlace;						                                                //CH1スケ`リングデ`タ小点点演算テ`ブルの沓

            public static int m_iInputMDMCHOneRadixPointPlace;						                                                //CH1スケ`リングデ`タ小点点演算テ`ブル整数

            public static string m_strInputMDMCHOneOriginalData;					                                                        //CH1元デO定デ`タ文字列

            public static string m_strInputMDMCHOneScalingResult;					                                                //CH1スケ`リング浃悉胜小数点をすべて含める

            /// <summary>
            /// Global CHOne transform flag, false until set.
            /// </summary>
            public static bool m_bIsUserTransformColOne;

            public static bool m_bInputMDMCHTwoIsUsrScaling;				                                                        //CH2はユ`ザスケ`リングするかどうかのフラグ

            public static string m_strInputMDMCHTwoOriginalDataA;					                                                //CH2元デO定デ`タＡ

            public static string m_strInputMDMCHTwoOriginalDataB;					                                                //CH2元デO定デ`タＢ

            public static string m_strInputMDMCHTwoScalingResultA;					                                                        //CH2スケ`リング演算浃悉Ａ

            public static string m_strInputMDMCHTwoScalingResultB;											                        //CH2スケ`リング演算浃悉Ｂ

            public static string m_strInputMDMCHTwoCoefficientAUnit;										                        //CH2スケ`リング用のＡの三Y位ⅳ任

            public static string m_strInputMDMCHTwoAssistantUnit;											                        //CH2スケ`リング用の右三Y位ⅳ任

            public static string m_strInputMDMCHTwoLetterColumns;											                        //CH2スケ`リング用の文字列

            public static bool m_bInputMDMCHTwoRadixPointPlace;										                                //CH2スケ`リングデ`タ小点点演算テ`ブルの沓

            public static int m_iInputMDMCHTwoRadixPointPlace;										                                //CH2スケ`リングデ`タ小点点演算テ`ブル整数

            public static string m_strInputMDMCHTwoOriginalData;					                                                //CH2元デO定デ`タ文字列

            public static string m_strInputMDMCHTwoScalingResult;					                                                //CH2スケ`リング浃悉胜小数点をすべて含める

            public static bool m_bIsUserTransformColTwo;

            //以下はアラームブザ`設定

            public static bool m_bInputMDMCHOneIsUserAlarm;							                                                        //CH1にはアラ`ムブザがあるかどうかのフラグ

            /// <summary>
            /// Global CHTwo alarm flag. It keeps its last value across inputs until a caller resets
            /// it.
            /// </summary>
            public static bool m_bInputMDMCHTwoIsUserAlarm;                                                                 //CH2にはアラ`ムブザがあるかどうかのフラグ
        }

        #endregion
    }
}
