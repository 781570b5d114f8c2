using System.Collections;
using System.Windows.Forms;

namespace DataStructFile
{
    /// <summary>
    /// パソコンで使われている可能性のあるデータ構造
    /// </summary>
    class DataStruct
    {
        /// <summary>
        /// このクラスのコンストラクタ
        /// </summary>
        public DataStruct()
        {
        }

        #region Static Struct StaticFile(設定内容及びデータ内容)

        #region その他
        
        /// <summary>
        /// 【表示対象：LR5000】 － 計器からであればtrue、ファイルからで無ければfalseを入れる
        /// </summary>
        public static bool ImmediateReading = false;

        /// <summary>
        /// 【表示対象：LR5000】 － 同じﾌｫｰﾑが開いているかどうかをﾃﾝﾎﾟｵﾌﾞｼﾞｪｸﾄを生成してから確認するためのフラグ用
        /// </summary>
        public static bool subWindowOn = false;

        /// <summary>
        /// 【表示対象：LR5000】 － 即時読込専用データ取込か否か
        /// </summary>
        public static bool dataMiniReading = false;

        /// <summary>
        /// 【表示対象：LR5000】 － 画面番号（MainWindow.m_iCurrentShowID、ShowOrHideChildWindow）
        /// </summary>
        public enum AllWindow
        {
            DefaultShowWindow = 0,
            MinitypeDataMeterSet = 1,
            DataCollectorSet = 2,
            SDCardSetSelect = 3,
            MinitypeDataMeterRead = 4,
            DataCollectorRead = 5,
            SDCardReadAppintFile = 6,
            SeeDataWnd = 7,
            ClearUpOperateCaput = 8,
            OptionSetWnd = 9,
        }

        #endregion

        #region オプション設定データ

        /// <summary>
        /// 【表示対象：LR5000】 － 読み込みオプション設定（ミニタイプ限定）
        /// </summary>
        public struct OptionSetReadMeansDataStruct
        {
            /// <summary>
            /// 【表示対象：LR5000】 － 描画するペーパーレス型記録計保存ファイルのパス
            /// </summary>
            public static string m_strPaperFilePath = "";

            /// <summary>
            /// 【表示対象：LR5000】 － 描画するペーパーレス型記録計保存ファイルの命名規則
            /// </summary>
            public static int m_iPaperFileNameEnactment = -1;

            /// <summary>
            /// 【表示対象：LR5000】 － 最後に同じペーパーレス型記録計保存の時に先頭に使う文字
            /// </summary>
            public static int m_iFileNameOne = -1;

            /// <summary>
            /// 【表示対象：LR5000】 － 最後に同じペーパーレス型記録計保存の時に中間に使う文字
            /// </summary>
            public static int m_iFileNameTwo = -1;

            /// <summary>
            /// 【表示対象：LR5000】 － 最後に同じペーパーレス型記録計保存の時に末尾に使う文字
            /// </summary>
            public static int m_iFileNameThree = -1;
            
            /// <summary>
            /// 【表示対象：LR5000】 － 最後に同じペーパーレス型記録計保存ファイルをバックアップするか否か
            /// </summary>
            public static bool m_bMinitypeEveryLastNoumenonPaperFileSave = false;

            /// <summary>
            /// 【表示対象：LR5000】 － 設定登録／登録データ読込でデータ読み込みを行った時に自動的にデータ読み込みをするかどうか
            /// </summary>
            public static bool m_bMinitypeIsAutoReadData = false;

            /// <summary>
            /// 【表示対象：LR5000】 － 比較グラフ表示の際に指定した命名規則名でデータを読み込むかどうか
            /// </summary>
            public static bool m_bReadDataIsDesignatePaperFileNameAndFileName = false;

            /// <summary>
            /// 【表示対象：LR5000】 － データ読み込み 同時プロット動作
            /// </summary>
            public static bool m_bReadDataIsAutoShowGraph = false;
        }

        /// <summary>
        /// 【表示対象：LR5000】 － 特殊機能設定（ミニタイプ限定）
        /// </summary>
        public struct OptionSetParticularSetingDataStruct
        {
            /// <summary>
            /// 【表示対象：LR5000】 － ウィンドウを閉じてもアイコンをｙつらしての常駐動作TRUE
            /// </summary>
            public static bool m_bIsAllAlongStakeoutNotifyIcon = false;

            /// <summary>
            /// 【表示対象：LR5000】 － 計器入力時、計測器への接続と設定の読み込みを自動的に開始するかどうか
            /// </summary>
            public static bool m_bIsAutoJumpStartCU = false;

            /// <summary>
            /// 【表示対象：LR5000】 － USB接続を常駐動作
            /// </summary>
            public static bool m_bStakeoutUSB = false;

            /// <summary>
            /// 【表示対象：LR5000】 － 設定変更確認画面や終了確認画面を表示させるか否か
            /// </summary>
            public static bool m_bMinitypeSetMenuSuperadditionFunction = false;

            /// <summary>
            /// 【表示対象：LR5000】 － 設定登録／登録データ読込で使用するCOMポート番号選択
            /// </summary>
            public static int m_iCOM = -1;

            /// <summary>
            /// 【表示対象：LR5000】 － COM接続を常駐動作
            /// </summary>
            public static bool m_bStakeoutCOM = false;

        }
        
        #endregion

        #region パターン登録ダイアログ

        /// <summary>
        /// 【表示対象：LR5000】 － 読込データ保持 - 設定データ情報
        /// </summary>
        public struct MinitypeDataMeterReadNullXmlDataStruct
        {
            /// <summary>
                /// 【表示対象：LR5000】 － 機種名
                /// </summary>
            public static string m_strEquipmentSetModelName;
            /// <summary>  
            /// 【表示対象：LR5000】 － シリアルナンバー
            /// </summary>
            public static string m_strEquipmentSetSerialNumber;
            /// <summary>
            /// 【表示対象：LR5000】 － 機種専用コメント
            /// </summary>
            public static string m_strEquipmentSetMachineGenusComment;
            /// <summary>
            /// 【表示対象：LR5000】 － 省電力時間
            /// </summary>
            public static int m_iEquipmentSetSaveElectricPowerSet;

            /// <summary>
            /// 【表示対象：LR5000】 － 備考
            /// </summary>
            public static string m_strEquipmentSetCHOneRemark;
            /// <summary>
            /// 【表示対象：LR5000】 － 備考
            /// </summary>
            public static string m_strEquipmentSetCHTwoRemark;
            /// <summary> 
            /// 【表示対象：LR5000】 － 使用
            /// </summary> 
            public static int m_iEquipmentSetCHOneCHUser;
            /// <summary>
            /// 【表示対象：LR5000】 － 接続センサー
            /// </summary>
            public static int m_iEquipmentSetCHOneMeterageArea;
            /// <summary>
            /// 【表示対象：LR5000】 － 温度センサ安定設定用
            /// </summary>
            public static int m_iEquipmentSetCHOneWorryUnnecessarily;
            /// <summary>
            /// 【表示対象：LR5000】 － 温度センサー安定後の測定開始までの時間 = 待機時間
            /// </summary>
            public static int m_iEquipmentSetCHOneWarmUpTime;
            /// <summary>
            /// 【表示対象：LR5000】 － スケーリングA
            /// </summary>
            public static string m_strEquipmentSetCHOneScalingA;
            /// <summary>
            /// 【表示対象：LR5000】 － スケーリングB
            /// </summary>
            public static string m_strEquipmentSetCHOneScalingB;
            /// <summary>
            /// 【表示対象：LR5000】 － 単位
            /// </summary>
            public static string m_strEquipmentSetCHOneScalingUnit;
            /// <summary>
            /// 【表示対象：LR5000】 － アラーム1(上限値)
            /// </summary>
            public static string m_strEquipmentSetCHOneUpperLimitValue;
            /// <summary>
            /// 【表示対象：LR5000】 － アラーム2(下限値)
            /// </summary>
            public static string m_strEquipmentSetCHOneLowerLimitValue;
            /// <summary>
            /// 【表示対象：LR5000】 － (接続周辺機器＝アラーム出力装置　log.のやつは・・・＝オプション)
            /// </summary>
            public static int m_iEquipmentSetCHOneAlarmInput;
            /// <summary>
            /// 【表示対象：LR5000】 － 使用
            /// </summary>
            public static int m_iEquipmentSetCHTwoCHUser;
            /// <summary>
            /// 【表示対象：LR5000】 － 接続センサー
            /// </summary>
            public static int m_iEquipmentSetCHTwoMeterageArea;
            /// <summary>
            /// 【表示対象：LR5000】 － 温度センサ安定設定用
            /// </summary>
            public static int m_iEquipmentSetCHTwoWorryUnnecessarily;
            /// <summary>
            /// 【表示対象：LR5000】 － スケーリングA
            /// </summary>
            public static string m_strEquipmentSetCHTwoScalingA;
            /// <summary>
            /// 【表示対象：LR5000】 － スケーリングB
            /// </summary>
            public static string m_strEquipmentSetCHTwoScalingB;
            /// <summary>
            /// 【表示対象：LR5000】 － 単位
            /// </summary>
            public static string m_strEquipmentSetCHTwoScalingUnit;
            /// <summary>
            /// 【表示対象：LR5000】 － アラーム1(上限値)
            /// </summary>
            public static string m_strEquipmentSetCHTwoUpperLimitValue;
            /// <summary>
            /// 【表示対象：LR5000】 － アラーム2(下限値)
            /// </summary>
            public static string m_strEquipmentSetCHTwoLowerLimitValue;
            /// <summary>
            /// 【表示対象：LR5000】 － (接続周辺機器＝アラーム出力装置　log.のやつは・・・＝オプション)
            /// </summary>
            public static int m_iEquipmentSetCHTwoAlarmInput;
            
            /// <summary>
            /// 【表示対象：LR5000】 － 再生間隔
            /// </summary>
            public static string m_strEquipmentSetRegisterInterval;
            /// <summary>
            /// 【表示対象：LR5000】 － データ破棄するために使用した時間保存用
            /// </summary>
            public static int m_iSaveHour;
            /// <summary>
            /// 【表示対象：LR5000】 － 開始設定
            /// </summary>
            public static int m_iEquipmentSetRegisterStartMethod;
            /// <summary>
            /// 【表示対象：LR5000】 － 開始時刻
            /// </summary>
            public static string m_strEquipmentSetRegisterStartTime;
            /// <summary>
            /// 【表示対象：LR5000】 － 終了設定
            /// </summary>
            public static int m_iEquipmentSetRegisterStopMethod;
            /// <summary>
            /// 【表示対象：LR5000】 － 終了時刻
            /// </summary>
            public static string m_strEquipmentSetRegisterStopTime;
            /// <summary>
            /// 【表示対象：LR5000】 － 「開始時刻」指定時は測定開始を開始時間「開始をおこなうまでの間にデータを保存するか否か」
            /// </summary>
            public static bool m_bEquipmentSetSavePrecontractTimeData			= false;
            /// <summary>
            /// 【表示対象：LR5000】 － 上書き保存か履歴保存か
            /// </summary>
            public static int m_iEquipmentSetRegisterMode;

            /// <summary>
            /// 【表示対象：LR6200】 － 測定値変換機能設定
            /// </summary>
            public static bool m_bEquipmentSetCHOneIsUsrScaling					= false;
            /// <summary>
            /// 【表示対象：LR6200】 － 測定変換値１
            /// </summary>
            public static string m_strEquipmentSetCHOneOriginalDataA;
            /// <summary>
            /// 【表示対象：LR6200】 － 測定変換値２
            /// </summary>
            public static string m_strEquipmentSetCHOneOriginalDataB;
            /// <summary>
            /// 【表示対象：LR6200】 － 校正変換値１
            /// </summary>
            public static string m_strEquipmentSetCHOneScalingResultA;
            /// <summary>
            /// 【表示対象：LR6200】 － 校正変換値２
            /// </summary>
            public static string m_strEquipmentSetCHOneScalingResultB;
            /// <summary>
            /// 【表示対象：LR6200】 － 単位
            /// </summary>
            public static string m_strEquipmentSetCHOneAssistantUnit;
            /// <summary>
            /// 【表示対象：LR6200】 － 文字列
            /// </summary>
            public static string m_strEquipmentSetCHOneLetterColumns;
            /// <summary>
            /// 【表示対象：LR6200】 － 小数点位置のセット用
            /// </summary>
            public static bool m_bEquipmentSetCHOneRadixPointPlace				= false;
            /// <summary>
            /// 【表示対象：LR6200】 － 小数点位置
            /// </summary>
            public static int m_iEquipmentSetCHOneRadixPointPlace				= 0;
            /// <summary>
            /// 【表示対象：LR6200】 － 「デバイス・センサー入力値」 現在設定している現在値
            /// </summary>
            public static string m_strEquipmentSetCHOneOriginalData;
            /// <summary>
            /// 【表示対象：LR6200】 － 「取得時の自動計算」 現在設定している現在値
            /// </summary>
            public static string m_strEquipmentSetCHOneScalingResult;
            /// <summary>
            /// 【表示対象：LR6200】 － 現在選択している機能のフラグ [ユーザー変換機能]
            /// </summary>
            public static bool m_bIsUserTransformColOne							= false;

            /// <summary>
            /// 【表示対象：LR6200】 － 測定値変換機能設定
            /// </summary>
            public static bool m_bEquipmentSetCHTwoIsUsrScaling					= false;
            /// <summary>
            /// 【表示対象：LR6200】 － 測定変換値１
            /// </summary>
            public static string m_strEquipmentSetCHTwoOriginalDataA;
            /// <summary>
            /// 【表示対象：LR6200】 － 測定変換値２
            /// </summary>
            public static string m_strEquipmentSetCHTwoOriginalDataB;
            /// <summary>
            /// 【表示対象：LR6200】 － 校正変換値１
            /// </summary>
            public static string m_strEquipmentSetCHTwoScalingResultA;
            /// <summary>
            /// 【表示対象：LR6200】 － 校正変換値２
            /// </summary>
            public static string m_strEquipmentSetCHTwoScalingResultB;
            /// <summary>
            /// 【表示対象：LR6200】 － 単位
            /// </summary>
            public static string m_strEquipmentSetCHTwoAssistantUnit;
            /// <summary>
            /// 【表示対象：LR6200】 － 文字列
            /// </summary>
            public static string m_strEquipmentSetCHTwoLetterColumns;
            /// <summary>
            /// 【表示対象：LR6200】 － 小数点位置のセット用
            /// </summary>
            public static bool m_bEquipmentSetCHTwoRadixPointPlace				= false;
            /// <summary>
            /// 【表示対象：LR6200】 － 小数点位置
            /// </summary>
            public static int m_iEquipmentSetCHTwoRadixPointPlace				= 0;
            /// <summary>
            /// 【表示対象：LR6200】 － 「デバイス・センサー入力値」 現在設定している現在値
            /// </summary>
            public static string m_strEquipmentSetCHTwoOriginalData;
            /// <summary>
            /// 【表示対象：LR6200】 － 「取得時の自動計算」 現在設定している現在値
            /// </summary>
            public static string m_strEquipmentSetCHTwoScalingResult;
            /// <summary>
            /// 【表示対象：LR6200】 － 現在選択している機能のフラグ [ユーザー変換機能]
            /// </summary>
            public static bool m_bIsUserTransformColTwo							= false;

            /// <summary>
            /// 【表示対象：LR6200】 － アラーム１に判定を行うか否かのフラグ
            /// </summary>
            public static bool m_bEquipmentSetCHOneIsUserAlarm					= false;
            /// <summary>
            /// 【表示対象：LR6200】 － アラーム２に判定を行うか否かのフラグ
            /// </summary>
            public static bool m_bEquipmentSetCHTwoIsUserAlarm					= false;
        }
        
        /// <summary>
        /// 【表示対象：LR5000】 － 読込データ保持 - 設定データ情報
        /// </summary>
        public struct MinitypeDataMeterSetReadEquipmentSetDataStruct
        {
            /// <summary>
                /// 【表示対象：LR5000】 － 機種名
                /// </summary>
            public static string m_strReadEquipmentSetModelName;
            /// <summary>  
            /// 【表示対象：LR5000】 － シリアルナンバー
            /// </summary>
            public static string m_strReadEquipmentSetSerialNumber;
            /// <summary>
            /// 【表示対象：LR5000】 － 機種専用コメント
            /// </summary>
            public static string m_strReadEquipmentSetMachineGenusComment;
            /// <summary>
            /// 【表示対象：LR5000】 － 省電力時間
            /// </summary>
            public static int m_iReadEquipmentSetSaveElectricPowerSet;

            /// <summary>
            /// 【表示対象：LR5000】 － 備考
            /// </summary>
            public static string m_strReadEquipmentSetCHOneRemark;
            /// <summary>
            /// 【表示対象：LR5000】 － 備考
            /// </summary>
            public static string m_strReadEquipmentSetCHTwoRemark;
            /// <summary> 
            /// 【表示対象：LR5000】 － 使用
            /// </summary> 
            public static int m_iReadEquipmentSetCHOneCHUser;
            /// <summary>
            /// 【表示対象：LR5000】 － 接続センサー
            /// </summary>
            public static int m_iReadEquipmentSetCHOneMeterageArea;
            /// <summary>
            /// 【表示対象：LR5000】 － 温度センサ安定設定用
            /// </summary>
            public static int m_iReadEquipmentSetCHOneWorryUnnecessarily;
            /// <summary>
            /// 【表示対象：LR5000】 － 温度センサー安定後の測定開始までの時間 = 待機時間
            /// </summary>
            public static int m_iReadEquipmentSetCHOneWarmUpTime;
            /// <summary>
            /// 【表示対象：LR5000】 － スケーリングA
            /// </summary>
            public static string m_strReadEquipmentSetCHOneScalingA;
            /// <summary>
            /// 【表示対象：LR5000】 － スケーリングB
            /// </summary>
            public static string m_strReadEquipmentSetCHOneScalingB;
            /// <summary>
            /// 【表示対象：LR5000】 － 単位
            /// </summary>
            public static string m_strReadEquipmentSetCHOneScalingUnit;
            /// <summary>
            /// 【表示対象：LR5000】 － アラーム1(上限値)
            /// </summary>
            public static string m_strReadEquipmentSetCHOneUpperLimitValue;
            /// <summary>
            /// 【表示対象：LR5000】 － アラーム2(下限値)
            /// </summary>
            public static string m_strReadEquipmentSetCHOneLowerLimitValue;
            /// <summary>
            /// 【表示対象：LR5000】 － (接続周辺機器＝アラーム出力装置　log.のやつは・・・＝オプション)
            /// </summary>
            public static int m_iReadEquipmentSetCHOneAlarmInput;
            /// <summary>
            /// 【表示対象：LR5000】 － 使用
            /// </summary>
            public static int m_iReadEquipmentSetCHTwoCHUser;
            /// <summary>
            /// 【表示対象：LR5000】 － 接続センサー
            /// </summary>
            public static int m_iReadEquipmentSetCHTwoMeterageArea;
            /// <summary>
            /// 【表示対象：LR5000】 － 温度センサ安定設定用
            /// </summary>
            public static int m_iReadEquipmentSetCHTwoWorryUnnecessarily;
            /// <summary>
            /// 【表示対象：LR5000】 － スケーリングA
            /// </summary>
            public static string m_strReadEquipmentSetCHTwoScalingA;
            /// <summary>
            /// 【表示対象：LR5000】 － スケーリングB
            /// </summary>
            public static string m_strReadEquipmentSetCHTwoScalingB;
            /// <summary>
            /// 【表示対象：LR5000】 － 単位
            /// </summary>
            public static string m_strReadEquipmentSetCHTwoScalingUnit;
            /// <summary>
            /// 【表示対象：LR5000】 － アラーム1(上限値)
            /// </summary>
            public static string m_strReadEquipmentSetCHTwoUpperLimitValue;
            /// <summary>
            /// 【表示対象：LR5000】 － アラーム2(下限値)
            /// </summary>
            public static string m_strReadEquipmentSetCHTwoLowerLimitValue;
            /// <summary>
            /// 【表示対象：LR5000】 － (接続周辺機器＝アラーム出力装置　log.のやつは・・・＝オプション)
            /// </summary>
            public static int m_iReadEquipmentSetCHTwoAlarmInput;
            /// <summary>
            /// 【表示対象：LR5000】 － 再生間隔
            /// </summary>
            public static string m_strReadEquipmentSetRegisterInterval;
            /// <summary>
            /// 【表示対象：LR5000】 － データ破棄するために使用した時間保存用
            /// </summary>
            public static int m_iSaveHour;
            /// <summary>
            /// 【表示対象：LR5000】 － 開始設定
            /// </summary>
            public static int m_iReadEquipmentSetRegisterStartMethod;
            /// <summary>
            /// 【表示対象：LR5000】 － 開始時刻
            /// </summary>
            public static string m_strReadEquipmentSetRegisterStartTime;
            /// <summary>
            /// 【表示対象：LR5000】 － 終了設定
            /// </summary>
            public static int m_iReadEquipmentSetRegisterStopMethod;
            /// <summary>
            /// 【表示対象：LR5000】 － 終了時刻
            /// </summary>
            public static string m_strReadEquipmentSetRegisterStopTime;
            /// <summary>
            /// 【表示対象：LR5000】 － 「開始時刻」指定時は測定開始を開始時間「開始をおこなうまでの間にデータを保存するか否か」
            /// </summary>
            public static bool m_bReadEquipmentSetSavePrecontractTimeData		= false;
            /// <summary>
            /// 【表示対象：LR5000】 － 上書き保存か履歴保存か
            /// </summary>
            public static int m_iReadEquipmentSetRegisterMode;

            /// <summary>
            /// 【表示対象：LR6200】 － 測定値変換機能設定
            /// </summary>
            public static bool m_bReadEquipmentSetCHOneIsUsrScaling				= false;
            /// <summary>
            /// 【表示対象：LR6200】 － 測定変換値１
            /// </summary>
            public static string m_strReadEquipmentSetCHOneOriginalDataA;
            /// <summary>
            /// 【表示対象：LR6200】 － 測定変換値２
            /// </summary>
            public static string m_strReadEquipmentSetCHOneOriginalDataB;
            /// <summary>
            /// 【表示対象：LR6200】 － 校正変換値１
            /// </summary>
            public static string m_strReadEquipmentSetCHOneScalingResultA;
            /// <summary>
            /// 【表示対象：LR6200】 － 校正変換値２
            /// </summary>
            public static string m_strReadEquipmentSetCHOneScalingResultB;
            /// <summary>
            /// 【表示対象：LR6200】 － 単位
            /// </summary>
            public static string m_strReadEquipmentSetCHOneAssistantUnit;
            /// <summary>
            /// 【表示対象：LR6200】 － 文字列
            /// </summary>
            public static string m_strReadEquipmentSetCHOneLetterColumns;
            /// <summary>
            /// 【表示対象：LR6200】 － 小数点位置のセット用
            /// </summary>
            public static bool m_bReadEquipmentSetCHOneRadixPointPlace			= false;
            /// <summary>
            /// 【表示対象：LR6200】 － 小数点位置
            /// </summary>
            public static int m_iReadEquipmentSetCHOneRadixPointPlace			= 0;
            /// <summary>
            /// 【表示対象：LR6200】 － 「デバイス・センサー入力値」 現在設定している現在値
            /// </summary>
            public static string m_strReadEquipmentSetCHOneOriginalData;
            /// <summary>
            /// 【表示対象：LR6200】 － 「取得時の自動計算」 現在設定している現在値
            /// </summary>
            public static string m_strReadEquipmentSetCHOneScalingResult;
            /// <summary>
            /// 【表示対象：LR6200】 － 現在選択している機能のフラグ [ユーザー変換機能]
            /// </summary>
            public static bool m_bReadIsUserTransformColOne						= false;

            /// <summary>
            /// 【表示対象：LR6200】 － 測定値変換機能設定
            /// </summary>
            public static bool m_bReadEquipmentSetCHTwoIsUsrScaling				= false;
            /// <summary>
            /// 【表示対象：LR6200】 － 測定変換値１
            /// </summary>
            public static string m_strReadEquipmentSetCHTwoOriginalDataA;
            /// <summary>
            /// 【表示対象：LR6200】 － 測定変換値２
            /// </summary>
            public static string m_strReadEquipmentSetCHTwoOriginalDataB;
            /// <summary>
            /// 【表示対象：LR6200】 － 校正変換値１
            /// </summary>
            public static string m_strReadEquipmentSetCHTwoScalingResultA;
            /// <summary>
            /// 【表示対象：LR6200】 － 校正変換値２
            /// </summary>
            public static string m_strReadEquipmentSetCHTwoScalingResultB;
            /// <summary>
            /// 【表示対象：LR6200】 － 単位
            /// </summary>
            public static string m_strReadEquipmentSetCHTwoAssistantUnit;
            /// <summary>
            /// 【表示対象：LR6200】 － 文字列
            /// </summary>
            public static string m_strReadEquipmentSetCHTwoLetterColumns;
            /// <summary>
            /// 【表示対象：LR6200】 － 小数点位置のセット用
            /// </summary>
            public static bool m_bReadEquipmentSetCHTwoRadixPointPlace			= false;
            /// <summary>
            /// 【表示対象：LR6200】 － 小数点位置
            /// </summary>
            public static int m_iReadEquipmentSetCHTwoRadixPointPlace			= 0;
            /// <summary>
            /// 【表示対象：LR6200】 － 「デバイス・センサー入力値」 現在設定している現在値
            /// </summary>
            public static string m_strReadEquipmentSetCHTwoOriginalData;
            /// <summary>
            /// 【表示対象：LR6200】 － 「取得時の自動計算」 現在設定している現在値
            /// </summary>
            public static string m_strReadEquipmentSetCHTwoScalingResult;
            /// <summary>
            /// 【表示対象：LR6200】 － 現在選択している機能のフラグ [ユーザー変換機能]
            /// </summary>
            public static bool m_bReadIsUserTransformColTwo						= false;

            /// <summary>
            /// 【表示対象：LR6200】 － アラーム１に判定を行うか否かのフラグ
            /// </summary>
            public static bool m_bReadEquipmentSetCHOneIsUserAlarm				= false;
            /// <summary>
            /// 【表示対象：LR6200】 － アラーム２に判定を行うか否かのフラグ
            /// </summary>
            public static bool m_bReadEquipmentSetCHTwoIsUserAlarm				= false;
        }

        /// <summary>
        /// 【表示対象：LR5000】 － 計器を認識させるための設定情報
        /// </summary>
        public struct MinitypeDataMeterSetCopyEquipmentSetDataStruct
        {
            /// <summary>
                /// 【表示対象：LR5000】 － 機種名
                /// </summary>
            public static string m_strCopyEquipmentSetModelName;
            /// <summary>  
            /// 【表示対象：LR5000】 － シリアルナンバー
            /// </summary>
            public static string m_strCopyEquipmentSetSerialNumber;
            /// <summary>
            /// 【表示対象：LR5000】 － 機種専用コメント
            /// </summary>
            public static string m_strCopyEquipmentSetMachineGenusComment;
            /// <summary>
            /// 【表示対象：LR5000】 － 省電力時間
            /// </summary>
            public static int m_iCopyEquipmentSetSaveElectricPowerSet;

            /// <summary>
            /// 【表示対象：LR5000】 － 備考
            /// </summary>
            public static string m_strCopyEquipmentSetCHOneRemark;
            /// <summary>
            /// 【表示対象：LR5000】 － 備考
            /// </summary>
            public static string m_strCopyEquipmentSetCHTwoRemark;
            /// <summary> 
            /// 【表示対象：LR5000】 － 使用
            /// </summary> 
            public static int m_iCopyEquipmentSetCHOneCHUser;
            /// <summary>
            /// 【表示対象：LR5000】 － 接続センサー
            /// </summary>
            public static int m_iCopyEquipmentSetCHOneMeterageArea;
            /// <summary>
            /// 【表示対象：LR5000】 － 温度センサ安定設定用
            /// </summary>
            public static int m_iCopyEquipmentSetCHOneWorryUnnecessarily;
            /// <summary>
            /// 【表示対象：LR5000】 － 温度センサー安定後の測定開始までの時間 = 待機時間
            /// </summary>
            public static int m_iCopyEquipmentSetCHOneWarmUpTime;
            /// <summary>
            /// 【表示対象：LR5000】 － スケーリングA
            /// </summary>
            public static string m_strCopyEquipmentSetCHOneScalingA;
            /// <summary>
            /// 【表示対象：LR5000】 － スケーリングB
            /// </summary>
            public static string m_strCopyEquipmentSetCHOneScalingB;
            /// <summary>
            /// 【表示対象：LR5000】 － 単位
            /// </summary>
            public static string m_strCopyEquipmentSetCHOneScalingUnit;
            /// <summary>
            /// 【表示対象：LR5000】 － アラーム1(上限値)
            /// </summary>
            public static string m_strCopyEquipmentSetCHOneUpperLimitValue;
            /// <summary>
            /// 【表示対象：LR5000】 － アラーム2(下限値)
            /// </summary>
            public static string m_strCopyEquipmentSetCHOneLowerLimitValue;
            /// <summary>
            /// 【表示対象：LR5000】 － (接続周辺機器＝アラーム出力装置　log.のやつは・・・＝オプション)
            /// </summary>
            public static int m_iCopyEquipmentSetCHOneAlarmInput;
            /// <summary>
            /// 【表示対象：LR5000】 － 使用
            /// </summary>
            public static int m_iCopyEquipmentSetCHTwoCHUser;
            /// <summary>
            /// 【表示対象：LR5000】 － 接続センサー
            /// </summary>
            public static int m_iCopyEquipmentSetCHTwoMeterageArea;
            /// <summary>
            /// 【表示対象：LR5000】 － 温度センサ安定設定用
            /// </summary>
            public static int m_iCopyEquipmentSetCHTwoWorryUnnecessarily;
            /// <summary>
            /// 【表示対象：LR5000】 － スケーリングA
            /// </summary>
            public static string m_strCopyEquipmentSetCHTwoScalingA;
            /// <summary>
            /// 【表示対象：LR5000】 － スケーリングB
            /// </summary>
            public static string m_strCopyEquipmentSetCHTwoScalingB;
            /// <summary>
            /// 【表示対象：LR5000】 － 単位
            /// </summary>
            public static string m_strCopyEquipmentSetCHTwoScalingUnit;
            /// <summary>
            /// 【表示対象：LR5000】 － アラーム1(上限値)
            /// </summary>
            public static string m_strCopyEquipmentSetCHTwoUpperLimitValue;
            /// <summary>
            /// 【表示対象：LR5000】 － アラーム2(下限値)
            /// </summary>
            public static string m_strCopyEquipmentSetCHTwoLowerLimitValue;
            /// <summary>
            /// 【表示対象：LR5000】 － (接続周辺機器＝アラーム出力装置　log.のやつは・・・＝オプション)
            /// </summary>
            public static int m_iCopyEquipmentSetCHTwoAlarmInput;
            
            /// <summary>
            /// 【表示対象：LR5000】 － 再生間隔
            /// </summary>
            public static string m_strCopyEquipmentSetRegisterInterval;
            /// <summary>
            /// 【表示対象：LR5000】 － データ破棄するために使用した時間保存用
            /// </summary>
            public static int m_iSaveHour;
            /// <summary>
            /// 【表示対象：LR5000】 － 開始設定
            /// </summary>
            public static int m_iCopyEquipmentSetRegisterStartMethod;
            /// <summary>
            /// 【表示対象：LR5000】 － 開始時刻
            /// </summary>
            public static string m_strCopyEquipmentSetRegisterStartTime;
            /// <summary>
            /// 【表示対象：LR5000】 － 終了設定
            /// </summary>
            public static int m_iCopyEquipmentSetRegisterStopMethod;
            /// <summary>
            /// 【表示対象：LR5000】 － 終了時刻
            /// </summary>
            public static string m_strCopyEquipmentSetRegisterStopTime;
            /// <summary>
            /// 【表示対象：LR5000】 － 「開始時刻」指定時は測定開始を開始時間「開始をおこなうまでの間にデータを保存するか否か」
            /// </summary>
            public static bool m_bCopyEquipmentSetSavePrecontractTimeData			= false;
            /// <summary>
            /// 【表示対象：LR5000】 － 上書き保存か履歴保存か
            /// </summary>
            public static int m_iCopyEquipmentSetRegisterMode;

            /// <summary>
            /// 【表示対象：LR6200】 － 測定値変換機能設定
            /// </summary>
            public static bool m_bCopyEquipmentSetCHOneIsUsrScaling					= false;
            /// <summary>
            /// 【表示対象：LR6200】 － 測定変換値１
            /// </summary>
            public static string m_strCopyEquipmentSetCHOneOriginalDataA;
            /// <summary>
            /// 【表示対象：LR6200】 － 測定変換値２
            /// </summary>
            public static string m_strCopyEquipmentSetCHOneOriginalDataB;
            /// <summary>
            /// 【表示対象：LR6200】 － 校正変換値１
            /// </summary>
            public static string m_strCopyEquipmentSetCHOneScalingResultA;
            /// <summary>
            /// 【表示対象：LR6200】 － 校正変換値２
            /// </summary>
            public static string m_strCopyEquipmentSetCHOneScalingResultB;
            /// <summary>
            /// 【表示対象：LR6200】 － 単位
            /// </summary>
            public static string m_strCopyEquipmentSetCHOneAssistantUnit;
            /// <summary>
            /// 【表示対象：LR6200】 － 文字列
            /// </summary>
            public static string m_strCopyEquipmentSetCHOneLetterColumns;
            /// <summary>
            /// 【表示対象：LR6200】 － 小数点位置のセット用
            /// </summary>
            public static bool m_bCopyEquipmentSetCHOneRadixPointPlace				= false;
            /// <summary>
            /// 【表示対象：LR6200】 － 小数点位置
            /// </summary>
            public static int m_iCopyEquipmentSetCHOneRadixPointPlace				= 0;
            /// <summary>
            /// 【表示対象：LR6200】 － 「デバイス・センサー入力値」 現在設定している現在値
            /// </summary>
            public static string m_strCopyEquipmentSetCHOneOriginalData;
            /// <summary>
            /// 【表示対象：LR6200】 － 「取得時の自動計算」 現在設定している現在値
            /// </summary>
            public static string m_strCopyEquipmentSetCHOneScalingResult;
            /// <summary>
            /// 【表示対象：LR6200】 － 現在選択している機能のフラグ [ユーザー変換機能]
            /// </summary>
            public static bool m_bCopyIsUserTransformColOne							= false;

            /// <summary>
            /// 【表示対象：LR6200】 － 測定値変換機能設定
            /// </summary>
            public static bool m_bCopyEquipmentSetCHTwoIsUsrScaling					= false;
            /// <summary>
            /// 【表示対象：LR6200】 － 測定変換値１
            /// </summary>
            public static string m_strCopyEquipmentSetCHTwoOriginalDataA;
            /// <summary>
            /// 【表示対象：LR6200】 － 測定変換値２
            /// </summary>
            public static string m_strCopyEquipmentSetCHTwoOriginalDataB;
            /// <summary>
            /// 【表示対象：LR6200】 － 校正変換値１
            /// </summary>
            public static string m_strCopyEquipmentSetCHTwoScalingResultA;
            /// <summary>
            /// 【表示対象：LR6200】 － 校正変換値２
            /// </summary>
            public static string m_strCopyEquipmentSetCHTwoScalingResultB;
            /// <summary>
            /// 【表示対象：LR6200】 － 単位
            /// </summary>
            public static string m_strCopyEquipmentSetCHTwoAssistantUnit;
            /// <summary>
            /// 【表示対象：LR6200】 － 文字列
            /// </summary>
            public static string m_strCopyEquipmentSetCHTwoLetterColumns;
            /// <summary>
            /// 【表示対象：LR6200】 － 小数点位置のセット用
            /// </summary>
            public static bool m_bCopyEquipmentSetCHTwoRadixPointPlace				= false;
            /// <summary>
            /// 【表示対象：LR6200】 － 小数点位置
            /// </summary>
            public static int m_iCopyEquipmentSetCHTwoRadixPointPlace				= 0;
            /// <summary>
            /// 【表示対象：LR6200】 － 「デバイス・センサー入力値」 現在設定している現在値
            /// </summary>
            public static string m_strCopyEquipmentSetCHTwoOriginalData;
            /// <summary>
            /// 【表示対象：LR6200】 － 「取得時の自動計算」 現在設定している現在値
            /// </summary>
            public static string m_strCopyEquipmentSetCHTwoScalingResult;
            /// <summary>
            /// 【表示対象：LR6200】 － 現在選択している機能のフラグ [ユーザー変換機能]
            /// </summary>
            public static bool m_bCopyIsUserTransformColTwo							= false;

            /// <summary>
            /// 【表示対象：LR6200】 － アラーム１に判定を行うか否かのフラグ
            /// </summary>
            public static bool m_bCopyEquipmentSetCHOneIsUserAlarm					= false;
            /// <summary>
            /// 【表示対象：LR6200】 － アラーム２に判定を行うか否かのフラグ
            /// </summary>
            public static bool m_bCopyEquipmentSetCHTwoIsUserAlarm					= false;

        }
        
        /// <summary>
        /// 【表示対象：LR5000】 － 計器を認識させるための設定情報
        /// </summary>
        public struct MinitypeDataMeterSetCurrentInputDataStruct
        {
            /// <summary>
                /// 【表示対象：LR5000】 － 機種名
                /// </summary>
            public static string m_strInputEquipmentSetModelName = "";
            /// <summary>  
            /// 【表示対象：LR5000】 － シリアルナンバー
            /// </summary>
            public static string m_strInputEquipmentSetSerialNumber;
            /// <summary>
            /// 【表示対象：LR5000】 － 機種専用コメント
            /// </summary>
            public static string m_strInputEquipmentSetMachineGenusComment;
            /// <summary>
            /// 【表示対象：LR5000】 － 省電力時間
            /// </summary>
            public static int m_iInputEquipmentSetSaveElectricPowerSet;

            /// <summary>
            /// 【表示対象：LR5000】 － 備考
            /// </summary>
            public static string m_strInputEquipmentSetCHOneRemark;
            /// <summary>
            /// 【表示対象：LR5000】 － 備考
            /// </summary>
            public static string m_strInputEquipmentSetCHTwoRemark;
            /// <summary> 
            /// 【表示対象：LR5000】 － 使用
            /// </summary> 
            public static int m_iInputEquipmentSetCHOneCHUser;
            /// <summary>
            /// 【表示対象：LR5000】 － 接続センサー
            /// </summary>
            public static int m_iInputEquipmentSetCHOneMeterageArea;
            /// <summary>
            /// 【表示対象：LR5000】 － 温度センサ安定設定用
            /// </summary>
            public static int m_iInputEquipmentSetCHOneWorryUnnecessarily;
            /// <summary>
            /// 【表示対象：LR5000】 － 温度センサー安定後の測定開始までの時間 = 待機時間
            /// </summary>
            public static int m_iInputEquipmentSetCHOneWarmUpTime;
            /// <summary>
            /// 【表示対象：LR5000】 － スケーリングA
            /// </summary>
            public static string m_strInputEquipmentSetCHOneScalingA;
            /// <summary>
            /// 【表示対象：LR5000】 － スケーリングB
            /// </summary>
            public static string m_strInputEquipmentSetCHOneScalingB;
            /// <summary>
            /// 【表示対象：LR5000】 － 単位
            /// </summary>
            public static string m_strInputEquipmentSetCHOneScalingUnit;
            /// <summary>
            /// 【表示対象：LR5000】 － アラーム1(上限値)
            /// </summary>
            public static string m_strInputEquipmentSetCHOneUpperLimitValue;
            /// <summary>
            /// 【表示対象：LR5000】 － アラーム2(下限値)
            /// </summary>
            public static string m_strInputEquipmentSetCHOneLowerLimitValue;
            /// <summary>
            /// 【表示対象：LR5000】 － (接続周辺機器＝アラーム出力装置　log.のやつは・・・＝オプション)
            /// </summary>
            public static int m_iInputEquipmentSetCHOneAlarmInput;
            /// <summary>
            /// 【表示対象：LR5000】 － 使用
            /// </summary>
            public static int m_iInputEquipmentSetCHTwoCHUser;
            /// <summary>
            /// 【表示対象：LR5000】 － 接続センサー
            /// </summary>
            public static int m_iInputEquipmentSetCHTwoMeterageArea;
            /// <summary>
            /// 【表示対象：LR5000】 － 温度センサ安定設定用
            /// </summary>
            public static int m_iInputEquipmentSetCHTwoWorryUnnecessarily;
            /// <summary>
            /// 【表示対象：LR5000】 － スケーリングA
            /// </summary>
            public static string m_strInputEquipmentSetCHTwoScalingA;
            /// <summary>
            /// 【表示対象：LR5000】 － スケーリングB
            /// </summary>
            public static string m_strInputEquipmentSetCHTwoScalingB;
            /// <summary>
            /// 【表示対象：LR5000】 － 単位
            /// </summary>
            public static string m_strInputEquipmentSetCHTwoScalingUnit;
            /// <summary>
            /// 【表示対象：LR5000】 － アラーム1(上限値)
            /// </summary>
            public static string m_strInputEquipmentSetCHTwoUpperLimitValue;
            /// <summary>
            /// 【表示対象：LR5000】 － アラーム2(下限値)
            /// </summary>
            public static string m_strInputEquipmentSetCHTwoLowerLimitValue;
            /// <summary>
            /// 【表示対象：LR5000】 － (接続周辺機器＝アラーム出力装置　log.のやつは・・・＝オプション)
            /// </summary>
            public static int m_iInputEquipmentSetCHTwoAlarmInput;
            
            /// <summary>
            /// 【表示対象：LR5000】 － 再生間隔
            /// </summary>
            public static string m_strInputEquipmentSetRegisterInterval;
            /// <summary>
            /// 【表示対象：LR5000】 － データ破棄するために使用した時間保存用
            /// </summary>
            public static int m_iSaveHour;
            /// <summary>
            /// 【表示対象：LR5000】 － 開始設定
            /// </summary>
            public static int m_iInputEquipmentSetRegisterStartMethod;
            /// <summary>
            /// 【表示対象：LR5000】 － 開始時刻
            /// </summary>
            public static string m_strInputEquipmentSetRegisterStartTime;
            /// <summary>
            /// 【表示対象：LR5000】 － 終了設定
            /// </summary>
            public static int m_iInputEquipmentSetRegisterStopMethod;
            /// <summary>
            /// 【表示対象：LR5000】 － 終了時刻
            /// </summary>
            public static string m_strInputEquipmentSetRegisterStopTime;
            /// <summary>
            /// 【表示対象：LR5000】 － 「開始時刻」指定時は測定開始を開始時間「開始をおこなうまでの間にデータを保存するか否か」
            /// </summary>
            public static bool m_bInputEquipmentSetSavePrecontractTimeData			= false;
            /// <summary>
            /// 【表示対象：LR5000】 － 上書き保存か履歴保存か
            /// </summary>
            public static int m_iInputEquipmentSetRegisterMode;

            /// <summary>
            /// 【表示対象：LR6200】 － 測定値変換機能設定
            /// </summary>
            public static bool m_bInputEquipmentSetCHOneIsUsrScaling				= false;
            /// <summary>
            /// 【表示対象：LR6200】 － 測定変換値１
            /// </summary>
            public static string m_strInputEquipmentSetCHOneOriginalDataA;
            /// <summary>
            /// 【表示対象：LR6200】 － 測定変換値２
            /// </summary>
            public static string m_strInputEquipmentSetCHOneOriginalDataB;
            /// <summary>
            /// 【表示対象：LR6200】 － 校正変換値１
            /// </summary>
            public static string m_strInputEquipmentSetCHOneScalingResultA;
            /// <summary>
            /// 【表示対象：LR6200】 － 校正変換値２
            /// </summary>
            public static string m_strInputEquipmentSetCHOneScalingResultB;
            /// <summary>
            /// 【表示対象：LR6200】 － 単位
            /// </summary>
            public static string m_strInputEquipmentSetCHOneAssistantUnit;
            /// <summary>
            /// 【表示対象：LR6200】 － 文字列
            /// </summary>
            public static string m_strInputEquipmentSetCHOneLetterColumns;
            /// <summary>
            /// 【表示対象：LR6200】 － 小数点位置のセット用
            /// </summary>
            public static bool m_bInputEquipmentSetCHOneRadixPointPlace				= false;
            /// <summary>
            /// 【表示対象：LR6200】 － 小数点位置
            /// </summary>
            public static int m_iInputEquipmentSetCHOneRadixPointPlace				= 0;
            /// <summary>
            /// 【表示対象：LR6200】 － 「デバイス・センサー入力値」 現在設定している現在値
            /// </summary>
            public static string m_strInputEquipmentSetCHOneOriginalData;
            /// <summary>
            /// 【表示対象：LR6200】 － 「取得時の自動計算」 現在設定している現在値
            /// </summary>
            public static string m_strInputEquipmentSetCHOneScalingResult;
            /// <summary>
            /// 【表示対象：LR6200】 － 現在選択している機能のフラグ [ユーザー変換機能]
            /// </summary>
            public static bool m_bInputIsUserTransformColOne						= false;

            /// <summary>
            /// 【表示対象：LR6200】 － 測定値変換機能設定
            /// </summary>
            public static bool m_bInputEquipmentSetCHTwoIsUsrScaling				= false;
            /// <summary>
            /// 【表示対象：LR6200】 － 測定変換値１
            /// </summary>
            public static string m_strInputEquipmentSetCHTwoOriginalDataA;
            /// <summary>
            /// 【表示対象：LR6200】 － 測定変換値２
            /// </summary>
            public static string m_strInputEquipmentSetCHTwoOriginalDataB;
            /// <summary>
            /// 【表示対象：LR6200】 － 校正変換値１
            /// </summary>
            public static string m_strInputEquipmentSetCHTwoScalingResultA;
            /// <summary>
            /// 【表示対象：LR6200】 － 校正変換値２
            /// </summary>
            public static string m_strInputEquipmentSetCHTwoScalingResultB;
            /// <summary>
            /// 【表示対象：LR6200】 － 単位
            /// </summary>
            public static string m_strInputEquipmentSetCHTwoAssistantUnit;
            /// <summary>
            /// 【表示対象：LR6200】 － 文字列
            /// </summary>
            public static string m_strInputEquipmentSetCHTwoLetterColumns;
            /// <summary>
            /// 【表示対象：LR6200】 － 小数点位置のセット用
            /// </summary>
            public static bool m_bInputEquipmentSetCHTwoRadixPointPlace				= false;
            /// <summary>
            /// 【表示対象：LR6200】 － 小数点位置
            /// </summary>
            public static int m_iInputEquipmentSetCHTwoRadixPointPlace				= 0;
            /// <summary>
            /// 【表示対象：LR6200】 － 「デバイス・センサー入力値」 現在設定している現在値
            /// </summary>
            public static string m_strInputEquipmentSetCHTwoOriginalData;
            /// <summary>
            /// 【表示対象：LR6200】 － 「取得時の自動計算」 現在設定している現在値
            /// </summary>
            public static string m_strInputEquipmentSetCHTwoScalingResult;
            /// <summary>
            /// 【表示対象：LR6200】 － 現在選択している機能のフラグ [ユーザー変換機能]
            /// </summary>
            public static bool m_bInputIsUserTransformColTwo						= false;

            /// <summary>
            /// 【表示対象：LR6200】 － アラーム１に判定を行うか否かのフラグ
            /// </summary>
            public static bool m_bInputEquipmentSetCHOneIsUserAlarm					= false;
            /// <summary>
            /// 【表示対象：LR6200】 － アラーム２に判定を行うか否かのフラグ
            /// </summary>
            public static bool m_bInputEquipmentSetCHTwoIsUserAlarm					= false;
        }

        #endregion

        #region パターン登録記録

        /// <summary>
        /// 【表示対象：LR5000】 － 計器情報
        /// </summary>
        public struct MinitypeDataMeterSetAndComputerCutDataStruct
        {
            /// <summary>
            /// 【表示対象：LR5000】 － 機種名
            /// </summary>
            public string m_strModelName;

            /// <summary>
            /// 【表示対象：LR5000】 － シリアルナンバー
            /// </summary>
            public string m_strSerialNumber;

            /// <summary>
            /// 【表示対象：LR5000】 － 機種専用コメント
            /// </summary>
            public string m_strMachineGenusComment;
        }

        /// <summary>
        /// 【表示対象：LR5000】 － 計器情報
        /// </summary>
        public struct MinitypeDataMeterSetConnectToComputerDataStruct
        {
            /// <summary>
            /// 【表示対象：LR5000】 － 機種名
            /// </summary>
            public string m_strModelName;

            /// <summary>
            /// 【表示対象：LR5000】 － シリアルナンバー
            /// </summary>
            public string m_strSerialNumber;

            /// <summary>
            /// 【表示対象：LR5000】 － 機種専用コメント
            /// </summary>
            public string m_strMachineGenusComment;
        }

        #endregion

        #region １）Equipmentで始まるデータ＝計器に書き込んでいるデータ

        /// <summary>
        /// 【表示対象：LR5000】 － Minitype - 機器読込（XMLファイル形式で保存するもの用）
        /// </summary>
        public struct MinitypeDataMeterSetEquipmentConnectDataStruct
        {
            /// <summary>
                /// 【表示対象：LR5000】 － 機種名
                /// </summary>
            public string m_strEquipmentModelName;
            /// <summary>  
            /// 【表示対象：LR5000】 － シリアルナンバー
            /// </summary>
            public string m_strEquipmentSerialNumber;
            /// <summary>
            /// 【表示対象：LR5000】 － 機種専用コメント
            /// </summary>
            public string m_strEquipmentMachineGenusComment;
            /// <summary>
            /// 【表示対象：LR5000】 － 省電力時間
            /// </summary>
            public int m_iSaveElectricPowerSet;

            /// <summary>
            /// 【表示対象：LR5000】 － 備考
            /// </summary>
            public string m_strCHOneRemark;
            /// <summary>
            /// 【表示対象：LR5000】 － 備考
            /// </summary>
            public string m_strCHTwoRemark;
            /// <summary> 
            /// 【表示対象：LR5000】 － 使用
            /// </summary> 
            public int m_iCHOneCHUser;
            /// <summary>
            /// 【表示対象：LR5000】 － 接続センサー
            /// </summary>
            public int m_iCHOneMeterageArea;
            /// <summary>
            /// 【表示対象：LR5000】 － 温度センサ安定設定用
            /// </summary>
            public int m_iCHOneWorryUnnecessarily;
            /// <summary>
            /// 【表示対象：LR5000】 － 温度センサー安定後の測定開始までの時間 = 待機時間
            /// </summary>
            public int m_iCHOneWarmUpTime;
            /// <summary>
            /// 【表示対象：LR5000】 － スケーリングA
            /// </summary>
            public string m_strCHOneScalingA;
            /// <summary>
            /// 【表示対象：LR5000】 － スケーリングB
            /// </summary>
            public string m_strCHOneScalingB;
            /// <summary>
            /// 【表示対象：LR5000】 － 単位
            /// </summary>
            public string m_strCHOneScalingUnit;
            /// <summary>
            /// 【表示対象：LR5000】 － アラーム1(上限値)
            /// </summary>
            public string m_strCHOneUpperLimitValue;
            /// <summary>
            /// 【表示対象：LR5000】 － アラーム2(下限値)
            /// </summary>
            public string m_strCHOneLowerLimitValue;
            /// <summary>
            /// 【表示対象：LR5000】 － (接続周辺機器＝アラーム出力装置　log.のやつは・・・＝オプション)
            /// </summary>
            public int m_iCHOneAlarmInput; 
            /// <summary>
            /// 【表示対象：LR5000】 － 使用
            /// </summary>
            public int m_iCHTwoCHUser;
            /// <summary>
            /// 【表示対象：LR5000】 － 接続センサー
            /// </summary>
            public int m_iCHTwoMeterageArea;
            /// <summary>
            /// 【表示対象：LR5000】 － 温度センサ安定設定用
            /// </summary>
            public int m_iCHTwoWorryUnnecessarily;
            /// <summary>
            /// 【表示対象：LR5000】 － スケーリングA
            /// </summary>
            public string m_strCHTwoScalingA;
            /// <summary>
            /// 【表示対象：LR5000】 － スケーリングB
            /// </summary>
            public string m_strCHTwoScalingB;
            /// <summary>
            /// 【表示対象：LR5000】 － 単位
            /// </summary>
            public string m_strCHTwoScalingUnit;
            /// <summary>
            /// 【表示対象：LR5000】 － アラーム1(上限値)
            /// </summary>
            public string m_strCHTwoUpperLimitValue;
            /// <summary>
            /// 【表示対象：LR5000】 － アラーム2(下限値)
            /// </summary>
            public string m_strCHTwoLowerLimitValue;
            /// <summary>
            /// 【表示対象：LR5000】 － (接続周辺機器＝アラーム出力装置　log.のやつは・・・＝オプション)
            /// </summary>
            public int m_iCHTwoAlarmInput; 
            
            /// <summary>
            /// 【表示対象：LR5000】 － 再生間隔
            /// </summary>
            public string m_strRegisterInterval;
            /// <summary>
            /// 【表示対象：LR5000】 － データ破棄するために使用した時間保存用
            /// </summary>
            public int m_iSaveHour;
            /// <summary>
            /// 【表示対象：LR5000】 － 開始設定
            /// </summary>
            public int m_iRegisterStartMethod;
            /// <summary>
            /// 【表示対象：LR5000】 － 開始時刻
            /// </summary>
            public string m_strRegisterStartTime;
            /// <summary>
            /// 【表示対象：LR5000】 － 終了設定
            /// </summary>
            public int m_iRegisterStopMethod;
            /// <summary>
            /// 【表示対象：LR5000】 － 終了時刻
            /// </summary>
            public string m_strRegisterStopTime;
            /// <summary>
            /// 【表示対象：LR5000】 － 「開始時刻」指定時は測定開始を開始時間「開始をおこなうまでの間にデータを保存するか否か」
            /// </summary>
            public bool m_bPrecontractTimeData;
            /// <summary>
            /// 【表示対象：LR5000】 － 上書き保存か履歴保存か
            /// </summary>
            public int m_iRegisterMode;

            /// <summary>
            /// 【表示対象：LR6200】 － 測定値変換機能設定
            /// </summary>
            public bool m_bCHOneIsUsrScaling;
            /// <summary>
            /// 【表示対象：LR6200】 － 測定変換値１
            /// </summary>
            public string m_strCHOneOriginalDataA;
            /// <summary>
            /// 【表示対象：LR6200】 － 測定変換値２
            /// </summary>
            public string m_strCHOneOriginalDataB;
            /// <summary>
            /// 【表示対象：LR6200】 － 校正変換値１
            /// </summary>
            public string m_strCHOneScalingResultA;
            /// <summary>
            /// 【表示対象：LR6200】 － 校正変換値２
            /// </summary>
            public string m_strCHOneScalingResultB;
            /// <summary>
            /// 【表示対象：LR6200】 － 単位
            /// </summary>
            public string m_strCHOneAssistantUnit;
            /// <summary>
            /// 【表示対象：LR6200】 － 文字列
            /// </summary>
            public string m_strCHOneLetterColumns;
            /// <summary>
            /// 【表示対象：LR6200】 － 小数点位置のセット用
            /// </summary>
            public bool m_bCHOneRadixPointPlace;
            /// <summary>
            /// 【表示対象：LR6200】 － 小数点位置
            /// </summary>
            public int m_iCHOneRadixPointPlace;
            /// <summary>
            /// 【表示対象：LR6200】 － 「デバイス・センサー入力値」 現在設定している現在値
            /// </summary>
            public string m_strCHOneOriginalData;
            /// <summary>
            /// 【表示対象：LR6200】 － 「取得時の自動計算」 現在設定している現在値
            /// </summary>
            public string m_strCHOneScalingResult;
            /// <summary>
            /// 【表示対象：LR6200】 － 現在選択している機能のフラグ [ユーザー変換機能]
            /// </summary>
            public bool m_bIsUserTransformColOne;

            /// <summary>
            /// 【表示対象：LR6200】 － 測定値変換機能設定
            /// </summary>
            public bool m_bCHTwoIsUsrScaling;
            /// <summary>
            /// 【表示対象：LR6200】 － 測定変換値１
            /// </summary>
            public string m_strCHTwoOriginalDataA;
            /// <summary>
            /// 【表示対象：LR6200】 － 測定変換値２
            /// </summary>
            public string m_strCHTwoOriginalDataB;
            /// <summary>
            /// 【表示対象：LR6200】 － 校正変換値１
            /// </summary>
            public string m_strCHTwoScalingResultA;
            /// <summary>
            /// 【表示対象：LR6200】 － 校正変換値２
            /// </summary>
            public string m_strCHTwoScalingResultB;
            /// <summary>
            /// 【表示対象：LR6200】 － 単位
            /// </summary>
            public string m_strCHTwoAssistantUnit;
            /// <summary>
            /// 【表示対象：LR6200】 － 文字列
            /// </summary>
            public string m_strCHTwoLetterColumns;
            /// <summary>
            /// 【表示対象：LR6200】 － 小数点位置のセット用
            /// </summary>
            public bool m_bCHTwoRadixPointPlace;
            /// <summary>
            /// 【表示対象：LR6200】 － 小数点位置
            /// </summary>
            public int m_iCHTwoRadixPointPlace;
            /// <summary>
            /// 【表示対象：LR6200】 － 「デバイス・センサー入力値」 現在設定している現在値
            /// </summary>
            public string m_strCHTwoOriginalData;
            /// <summary>
            /// 【表示対象：LR6200】 － 「取得時の自動計算」 現在設定している現在値
            /// </summary>
            public string m_strCHTwoScalingResult;
            /// <summary>
            /// 【表示対象：LR6200】 － 現在選択している機能のフラグ [ユーザー変換機能]
            /// </summary>
            public bool m_bIsUserTransformColTwo;

            /// <summary>
            /// 【表示対象：LR6200】 － アラーム１に判定を行うか否かのフラグ
            /// </summary>
            public bool m_bCHOneIsUserAlarm;
            /// <summary>
            /// 【表示対象：LR6200】 － アラーム２に判定を行うか否かのフラグ
            /// </summary>
            public bool m_bCHTwoIsUserAlarm;
        }

        #endregion

        #region ５００
        
        /// <summary>
        /// 【表示対象：LR5000】 － Minitype - 選択機種を接続表示する時メーカ・機種文字列数=14でソート（機械ジャンル表示用）
        /// </summary>
        public struct MinitypeDataMeterSetShowEquipmentCheckecSelectStruct
        {
            /// <summary>
            /// 【表示対象：LR5000】 － 表示データ = 計器データ・機械ジャンル表示する場合は色を１～６まで交互に変えて行う必要がある
            /// </summary>
            public static string m_strMinitypeDataMeterSetSelectModeName;
            /// <summary>
            /// 【表示対象：LR5000】 － 表示データ = 計器データ・機械ジャンル表示する場合は色を１～６まで交互に変えて行う必要がある
            /// </summary>
            public static string m_strMinitypeDataMeterSetSelectSerialNumber;
            /// <summary>
            /// 【表示対象：LR5000】 － 表示データ = 計器データ・機械ジャンル表示する場合は色を１～６まで交互に変えて行う必要がある
            /// </summary>
            public static string m_strMinitypeDataMeterSetSelectMachineGenusComment;
        }

        #endregion

        #region ５０００

        /// <summary>
        /// 【表示対象：LR5000】 － Minitype - パターン情報ソート(ソート用)
        /// </summary>
        public struct MinitypeDataMeterSetShowEquipmentTaxisStruct
        {
            /// <summary>
            /// 【表示対象：LR5000】 － パターン情報ソート - [機種名]
            /// </summary>
            public static bool m_bEquipmentTypeNmaeTaxis										= false;
            /// <summary>
            /// 【表示対象：LR5000】 － パターン情報ソート - [機種専用コメント]
            /// </summary>
            public static bool m_bEquipmentMachineGenusTaxis									= false;
            /// <summary>
            /// 【表示対象：LR5000】 － パターン情報ソート - [未接続パターンを表示する]
            /// </summary>
            public static bool m_bShowNoConnectwEquipment										= false;
        }

        #endregion

        #endregion

        #region Static ArrayListFile(設定内容及びデータ内容)

        /// <summary>
        /// 【表示対象：LR5000】 － ミニタイプ - 機器の一覧
        /// </summary>
        public static System.Collections.ArrayList m_ArrayListMinitypeDataMeterSetEquipmentConnectStruct			= new ArrayList();

        /// <summary>
        /// 【表示対象：LR5000】 － ミニタイプ - 接続できなかった機器の一覧
        /// </summary>
        public static System.Collections.ArrayList m_ArrayListMinitypeDataMeterSetEquipmentNoConnectStruct			= new ArrayList();

        /// <summary>
        /// 【表示対象：LR5000】 － ミニタイプ - 表示する機器
        /// </summary>
        public static System.Collections.ArrayList m_ArrayListMinitypeDataMeterSetShowEquipmentStruct				= new ArrayList();

        /// <summary>
        /// 【表示対象：LR5000】 － ミニタイプ - ワークスペースから機器登録をおこなうとき
        /// </summary>
        public static System.Collections.ArrayList m_ArrayListMinitypeDataMeterSetConnectToComputerData				= new ArrayList();

        /// <summary>
        /// 【表示対象：LR5000】 － ミニタイプ - ワークスペースから機器削除をおこなうとき
        /// </summary>
        public static System.Collections.ArrayList m_ArrayListMinitypeDataMeterSetAndComputerCut						= new ArrayList();

        #region 最近利用したフォルダ

        /// <summary>
        /// 【表示対象：LR5000】 － 最近利用したフォルダの保存し記録する管理フォルダ
        /// </summary>
        public static System.Collections.ArrayList m_ArrayListRecentOpenFolderWithProcessingData					= new ArrayList();

        /// <summary>
        /// 【表示対象：LR5000】 － 最近利用したフォルダの保存し記録する管理フォルダ
        /// </summary>
        public static System.Collections.ArrayList m_ArrayListRecentOpenFolderWithProcessingDataRight				= new ArrayList();

        /// <summary>
        /// 【表示対象：LR5000】 － 最近利用したフォルダの保存し記録する管理フォルダ
        /// </summary>
        public static System.Collections.ArrayList m_ArrayListRecentOpenFolderWithViewData							= new ArrayList();

        /// <summary>
        /// Holds one folder path for the list m_ArrayListRecentOpenFolderWithProcessingData. That
        /// list is an untyped ArrayList, so nothing stops another type from being stored in it.
        /// Code that reads an entry must unbox it as this exact struct. Unboxing a
        /// RecentOpenFolderWithProcessingDataRight or RecentOpenFolderWithViewData value as this
        /// type throws InvalidCastException, even though all three have the same single field.
        /// Because this is a struct, Add stores a boxed copy. Changing a local variable after
        /// adding it does not change the stored entry. To update an entry, read it out, change the
        /// copy, and assign it back to the same index. A value made with new or default has
        /// m_strRecentOpen set to null, not an empty string, so readers should check for null
        /// before using the path.
        /// </summary>
        public struct RecentOpenFolderWithProcessingData
        {
            /// <summary>
            /// 【表示対象：LR5000】 － 最近利用したフォルダの保存し記録する管理フォルダ
            /// </summary>
            public string	m_strRecentOpen;
        }
        /// <summary>
        /// Holds one folder path for the list m_ArrayListRecentOpenFolderWithProcessingDataRight.
        /// It has the same shape as RecentOpenFolderWithProcessingData but is a separate type. An
        /// element boxed as one cannot be unboxed as the other, so each list must be read with the
        /// type it was filled with. Each Add stores a boxed copy, so an entry only changes when the
        /// modified value is written back to its index. A new or default value leaves
        /// m_strRecentOpen null.
        /// </summary>
        public struct RecentOpenFolderWithProcessingDataRight
        {
            /// <summary>
            /// 【表示対象：LR5000】 － 最近利用したフォルダの保存し記録する管理フォルダ
            /// </summary>
            public string	m_strRecentOpen;
        }
        /// <summary>
        /// Holds one folder path for the list m_ArrayListRecentOpenFolderWithViewData. It has the
        /// same shape as the two structs above but is a distinct type for unboxing, so a cast to
        /// the wrong one of the three fails at run time instead of at compile time. Entries are
        /// boxed copies, so editing a local value does not reach the list until it is assigned
        /// back. A new or default value leaves m_strRecentOpen null.
        /// </summary>
        public struct RecentOpenFolderWithViewData
        {
            /// <summary>
            /// 【表示対象：LR5000】 － 最近利用したフォルダの保存し記録する管理フォルダ
            /// </summary>
            public string m_strRecentOpen;
        }

        #endregion

        #endregion
    }
}
