/*
 * Holds the state of the SD card settings screens entirely in static members. The first struct has
 * only static fields, so it works as one global record of the values being edited and is never
 * meant to carry data per instance. The second struct has the same sixty-one fields as ordinary
 * instance fields, in the same order, and describes one saved setting. The two static ArrayLists
 * hold such records. Because the lists are untyped they box each struct, so reading an item needs
 * a cast that gives a copy, and a changed copy must be stored back by index before the list sees
 * the change.
 */
using System.Collections;

namespace ISDCardSetDataStructFile
{
    /// <summary>
    /// SDカード設定のデータ構造（DataStruct の Minitype 設定の構造と同じ項目）
    /// </summary>
    class ISDCardDataStruct
    {
        /// <summary>
        /// 【表示対象：LR5092】 － SDカードに保存する設定の編集中の入力
        /// </summary>
        public struct SDSaveMinitypeDataMeterSetCurrentInputDataStruct
        {
            /// <summary>
            /// Static fields belong to the type and not to any instance. Every screen that reads or
            /// writes them therefore shares one set of values, and a new
            /// SDSaveMinitypeDataMeterSetCurrentInputDataStruct() holds none of them. Strings start
            /// as null and ints as 0 until something assigns them.
            /// </summary>
            public static string m_strInputEquipmentSetModelName;
            public static string m_strInputEquipmentSetSerialNumber;
            public static string m_strInputEquipmentSetMachineGenusComment;
            public static int m_iInputEquipmentSetSaveElectricPowerSet;
            public static string m_strInputEquipmentSetCHOneRemark;
            public static string m_strInputEquipmentSetCHTwoRemark;
            public static int m_iInputEquipmentSetCHOneCHUser;
            public static int m_iInputEquipmentSetCHOneMeterageArea;
            public static int m_iInputEquipmentSetCHOneWorryUnnecessarily;
            /// <summary>
            /// Only channel one has a warm-up time. Neither struct has one for channel two, so each
            /// channel-two block is one field shorter than its channel-one block.
            /// </summary>
            public static int m_iInputEquipmentSetCHOneWarmUpTime;
            public static string m_strInputEquipmentSetCHOneScalingA;
            public static string m_strInputEquipmentSetCHOneScalingB;
            public static string m_strInputEquipmentSetCHOneScalingUnit;
            public static string m_strInputEquipmentSetCHOneUpperLimitValue;
            public static string m_strInputEquipmentSetCHOneLowerLimitValue;
            public static int m_iInputEquipmentSetCHOneAlarmInput;
            public static int m_iInputEquipmentSetCHTwoCHUser;
            public static int m_iInputEquipmentSetCHTwoMeterageArea;
            public static int m_iInputEquipmentSetCHTwoWorryUnnecessarily;
            public static string m_strInputEquipmentSetCHTwoScalingA;
            public static string m_strInputEquipmentSetCHTwoScalingB;
            public static string m_strInputEquipmentSetCHTwoScalingUnit;
            public static string m_strInputEquipmentSetCHTwoUpperLimitValue;
            public static string m_strInputEquipmentSetCHTwoLowerLimitValue;
            public static int m_iInputEquipmentSetCHTwoAlarmInput;
            public static string m_strInputEquipmentSetRegisterInterval;
            /// <summary>
            /// m_iSaveHour is the only field whose name is the same in both structs. Every other
            /// field is renamed in the record struct, so the two are matched by position and not by
            /// name.
            /// </summary>
            public static int m_iSaveHour;
            public static int m_iInputEquipmentSetRegisterStartMethod;
            public static string m_strInputEquipmentSetRegisterStartTime;
            public static int m_iInputEquipmentSetRegisterStopMethod;
            public static string m_strInputEquipmentSetRegisterStopTime;
            /// <summary>
            /// Among the static fields, only the bool flags and the two decimal-place counts have
            /// initializers. These set false and 0, which are the values the runtime would give
            /// them anyway.
            /// </summary>
            public static bool m_bInputEquipmentSetSavePrecontractTimeData = false;
            public static int m_iInputEquipmentSetRegisterMode;
            public static bool m_bInputEquipmentSetCHOneIsUsrScaling = false;
            public static string m_strInputEquipmentSetCHOneOriginalDataA;
            public static string m_strInputEquipmentSetCHOneOriginalDataB;
            public static string m_strInputEquipmentSetCHOneScalingResultA;
            public static string m_strInputEquipmentSetCHOneScalingResultB;
            public static string m_strInputEquipmentSetCHOneCoefficientAUnit;
            public static string m_strInputEquipmentSetCHOneAssistantUnit;
            public static string m_strInputEquipmentSetCHOneLetterColumns;
            public static bool m_bInputEquipmentSetCHOneRadixPointPlace = false;
            public static int m_iInputEquipmentSetCHOneRadixPointPlace = 0;
            public static string m_strInputEquipmentSetCHOneOriginalData;
            public static string m_strInputEquipmentSetCHOneScalingResult;
            public static bool m_bInputIsUserTransformColOne = false;
            public static bool m_bInputEquipmentSetCHTwoIsUsrScaling = false;
            public static string m_strInputEquipmentSetCHTwoOriginalDataA;
            public static string m_strInputEquipmentSetCHTwoOriginalDataB;
            public static string m_strInputEquipmentSetCHTwoScalingResultA;
            public static string m_strInputEquipmentSetCHTwoScalingResultB;
            public static string m_strInputEquipmentSetCHTwoCoefficientAUnit;
            public static string m_strInputEquipmentSetCHTwoAssistantUnit;
            public static string m_strInputEquipmentSetCHTwoLetterColumns;
            public static bool m_bInputEquipmentSetCHTwoRadixPointPlace = false;
            public static int m_iInputEquipmentSetCHTwoRadixPointPlace = 0;
            public static string m_strInputEquipmentSetCHTwoOriginalData;
            public static string m_strInputEquipmentSetCHTwoScalingResult;
            public static bool m_bInputIsUserTransformColTwo = false;
            public static bool m_bInputEquipmentSetCHOneIsUserAlarm = false;
            public static bool m_bInputEquipmentSetCHTwoIsUserAlarm = false;
        }

        /// <summary>
        /// 【表示対象：LR5092】 － SDカードに保存する設定の一件
        /// </summary>
        public struct SDSaveMinitypeDataMeterSetDataStruct
        {
            /// <summary>
            /// Instance fields with no initializers, so new SDSaveMinitypeDataMeterSetDataStruct()
            /// gives null strings, zero ints and false flags. Each field matches the static field
            /// at the same position above; for example, m_bPrecontractTimeData pairs with
            /// m_bInputEquipmentSetSavePrecontractTimeData.
            /// </summary>
            public string m_strEquipmentModelName;
            public string m_strEquipmentSerialNumber;
            public string m_strEquipmentMachineGenusComment;
            /// <summary>
            /// As in the static struct, the scaling values, limits, register interval and start and
            /// stop times are strings, not numbers. Code that reads them as numbers has to parse
            /// them first.
            /// </summary>
            public int m_iSaveElectricPowerSet;
            public string m_strCHOneRemark;
            public string m_strCHTwoRemark;
            public int m_iCHOneCHUser;
            public int m_iCHOneMeterageArea;
            public int m_iCHOneWorryUnnecessarily;
            public int m_iCHOneWarmUpTime;
            public string m_strCHOneScalingA;
            public string m_strCHOneScalingB;
            public string m_strCHOneScalingUnit;
            public string m_strCHOneUpperLimitValue;
            public string m_strCHOneLowerLimitValue;
            public int m_iCHOneAlarmInput;
            public int m_iCHTwoCHUser;
            public int m_iCHTwoMeterageArea;
            public int m_iCHTwoWorryUnnecessarily;
            public string m_strCHTwoScalingA;
            public string m_strCHTwoScalingB;
            public string m_strCHTwoScalingUnit;
            public string m_strCHTwoUpperLimitValue;
            public string m_strCHTwoLowerLimitValue;
            public int m_iCHTwoAlarmInput;
            public string m_strRegisterInterval;
            public int m_iSaveHour;
            public int m_iRegisterStartMethod;
            public string m_strRegisterStartTime;
            public int m_iRegisterStopMethod;
            public string m_strRegisterStopTime;
            public bool m_bPrecontractTimeData;
            public int m_iRegisterMode;
            public bool m_bCHOneIsUsrScaling;
            public string m_strCHOneOriginalDataA;
            public string m_strCHOneOriginalDataB;
            public string m_strCHOneScalingResultA;
            public string m_strCHOneScalingResultB;
            public string m_strCHOneCoefficientAUnit;
            public string m_strCHOneAssistantUnit;
            public string m_strCHOneLetterColumns;
            public bool m_bCHOneRadixPointPlace;
            public int m_iCHOneRadixPointPlace;
            public string m_strCHOneOriginalData;
            public string m_strCHOneScalingResult;
            public bool m_bIsUserTransformColOne;
            public bool m_bCHTwoIsUsrScaling;
            public string m_strCHTwoOriginalDataA;
            public string m_strCHTwoOriginalDataB;
            public string m_strCHTwoScalingResultA;
            public string m_strCHTwoScalingResultB;
            public string m_strCHTwoCoefficientAUnit;
            public string m_strCHTwoAssistantUnit;
            public string m_strCHTwoLetterColumns;
            public bool m_bCHTwoRadixPointPlace;
            public int m_iCHTwoRadixPointPlace;
            public string m_strCHTwoOriginalData;
            public string m_strCHTwoScalingResult;
            public bool m_bIsUserTransformColTwo;
            /// <summary>
            /// The two alarm-use flags end both structs. A field added to one struct needs its
            /// partner at the same place in the other, or the match by position breaks.
            /// </summary>
            public bool m_bCHOneIsUserAlarm;
            public bool m_bCHTwoIsUserAlarm;
        }

        /// <summary>
        /// 【表示対象：LR5092】 － SDカードにある設定（SDSaveMinitypeDataMeterSetDataStruct）
        /// </summary>
        public static ArrayList m_SDCardSetSaveMDMSetArray = new ArrayList();

        /// <summary>
        /// 【表示対象：LR5092】 － PCに保存したSDカード用の設定（SDSaveMinitypeDataMeterSetDataStruct）
        /// </summary>
        public static ArrayList m_PCCardsetSaveMDMSetArray = new ArrayList();
    }
}
