namespace JalvoZa.Res_MiniMachine {
    /// <summary>
    ///   ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    public class Res_IMDMSReadEquipmentSet {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Res_IMDMSReadEquipmentSet() {
        }
        
        /// <summary>
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("JalvoZa.Res_MiniMachine.Res_IMDMSReadEquipmentSet", typeof(Res_IMDMSReadEquipmentSet).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   現在のスレッドの CurrentUICulture プロパティをすべてについてオーバーライドします。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        public static string Res_btnCancel {
            get {
                return ResourceManager.GetString("Res_btnCancel", resourceCulture);
            }
        }
        
        public static string Res_btnOK {
            get {
                return ResourceManager.GetString("Res_btnOK", resourceCulture);
            }
        }
        
        public static string Res_chkTimasave {
            get {
                return ResourceManager.GetString("Res_chkTimasave", resourceCulture);
            }
        }
        
        public static string Res_day {
            get {
                return ResourceManager.GetString("Res_day", resourceCulture);
            }
        }
        
        public static string Res_Electricitysetup1 {
            get {
                return ResourceManager.GetString("Res_Electricitysetup1", resourceCulture);
            }
        }
        
        public static string Res_Electricitysetup2 {
            get {
                return ResourceManager.GetString("Res_Electricitysetup2", resourceCulture);
            }
        }
        
        public static string Res_grp1 {
            get {
                return ResourceManager.GetString("Res_grp1", resourceCulture);
            }
        }
        
        public static string Res_grpCH1 {
            get {
                return ResourceManager.GetString("Res_grpCH1", resourceCulture);
            }
        }
        
        public static string Res_grpCH2 {
            get {
                return ResourceManager.GetString("Res_grpCH2", resourceCulture);
            }
        }
        
        public static string Res_grpRecord {
            get {
                return ResourceManager.GetString("Res_grpRecord", resourceCulture);
            }
        }
        
        public static string Res_hour {
            get {
                return ResourceManager.GetString("Res_hour", resourceCulture);
            }
        }
        
        public static string Res_lbl1 {
            get {
                return ResourceManager.GetString("Res_lbl1", resourceCulture);
            }
        }
        
        public static string Res_lbl2 {
            get {
                return ResourceManager.GetString("Res_lbl2", resourceCulture);
            }
        }
        
        public static string Res_lbl3 {
            get {
                return ResourceManager.GetString("Res_lbl3", resourceCulture);
            }
        }
        
        public static string Res_lbl4 {
            get {
                return ResourceManager.GetString("Res_lbl4", resourceCulture);
            }
        }
        
        public static string Res_lbl5 {
            get {
                return ResourceManager.GetString("Res_lbl5", resourceCulture);
            }
        }
        
        public static string Res_lbl6 {
            get {
                return ResourceManager.GetString("Res_lbl6", resourceCulture);
            }
        }
        
        public static string Res_lbl7 {
            get {
                return ResourceManager.GetString("Res_lbl7", resourceCulture);
            }
        }
        
        public static string Res_lblCH1 {
            get {
                return ResourceManager.GetString("Res_lblCH1", resourceCulture);
            }
        }
        
        public static string Res_lblCH2 {
            get {
                return ResourceManager.GetString("Res_lblCH2", resourceCulture);
            }
        }
        
        public static string Res_lblElectricity {
            get {
                return ResourceManager.GetString("Res_lblElectricity", resourceCulture);
            }
        }
        
        public static string Res_lblKind {
            get {
                return ResourceManager.GetString("Res_lblKind", resourceCulture);
            }
        }
        
        public static string Res_lblStart {
            get {
                return ResourceManager.GetString("Res_lblStart", resourceCulture);
            }
        }
        
        public static string Res_lblStop {
            get {
                return ResourceManager.GetString("Res_lblStop", resourceCulture);
            }
        }
        
        public static string Res_min {
            get {
                return ResourceManager.GetString("Res_min", resourceCulture);
            }
        }
        
        public static string Res_recordDay {
            get {
                return ResourceManager.GetString("Res_recordDay", resourceCulture);
            }
        }
        
        public static string Res_recordMin1 {
            get {
                return ResourceManager.GetString("Res_recordMin1", resourceCulture);
            }
        }
        
        public static string Res_recordMin2 {
            get {
                return ResourceManager.GetString("Res_recordMin2", resourceCulture);
            }
        }
        
        public static string Res_recordMin3 {
            get {
                return ResourceManager.GetString("Res_recordMin3", resourceCulture);
            }
        }
        
        public static string Res_recordMin4 {
            get {
                return ResourceManager.GetString("Res_recordMin4", resourceCulture);
            }
        }
        
        public static string Res_recordMin5 {
            get {
                return ResourceManager.GetString("Res_recordMin5", resourceCulture);
            }
        }
        
        public static string Res_recordMin6 {
            get {
                return ResourceManager.GetString("Res_recordMin6", resourceCulture);
            }
        }
        
        public static string Res_recordMin7 {
            get {
                return ResourceManager.GetString("Res_recordMin7", resourceCulture);
            }
        }
        
        public static string Res_recordMin8 {
            get {
                return ResourceManager.GetString("Res_recordMin8", resourceCulture);
            }
        }
        
        public static string Res_recordMode1 {
            get {
                return ResourceManager.GetString("Res_recordMode1", resourceCulture);
            }
        }
        
        public static string Res_recordMode2 {
            get {
                return ResourceManager.GetString("Res_recordMode2", resourceCulture);
            }
        }
        
        public static string Res_recordSec0 {
            get {
                return ResourceManager.GetString("Res_recordSec0", resourceCulture);
            }
        }
        
        public static string Res_recordSec1 {
            get {
                return ResourceManager.GetString("Res_recordSec1", resourceCulture);
            }
        }
        
        public static string Res_recordSec2 {
            get {
                return ResourceManager.GetString("Res_recordSec2", resourceCulture);
            }
        }
        
        public static string Res_recordSec3 {
            get {
                return ResourceManager.GetString("Res_recordSec3", resourceCulture);
            }
        }
        
        public static string Res_recordSec4 {
            get {
                return ResourceManager.GetString("Res_recordSec4", resourceCulture);
            }
        }
        
        public static string Res_recordSec5 {
            get {
                return ResourceManager.GetString("Res_recordSec5", resourceCulture);
            }
        }
        
        public static string Res_recordSec6 {
            get {
                return ResourceManager.GetString("Res_recordSec6", resourceCulture);
            }
        }
        
        public static string Res_recordSec7 {
            get {
                return ResourceManager.GetString("Res_recordSec7", resourceCulture);
            }
        }
        
        public static string Res_recordSec8 {
            get {
                return ResourceManager.GetString("Res_recordSec8", resourceCulture);
            }
        }
        
        public static string Res_recordStart1 {
            get {
                return ResourceManager.GetString("Res_recordStart1", resourceCulture);
            }
        }
        
        public static string Res_recordStart2 {
            get {
                return ResourceManager.GetString("Res_recordStart2", resourceCulture);
            }
        }
        
        public static string Res_recordStart3 {
            get {
                return ResourceManager.GetString("Res_recordStart3", resourceCulture);
            }
        }
        
        public static string Res_recordStop1 {
            get {
                return ResourceManager.GetString("Res_recordStop1", resourceCulture);
            }
        }
        
        public static string Res_recordStop2 {
            get {
                return ResourceManager.GetString("Res_recordStop2", resourceCulture);
            }
        }
        
        public static string Res_recordStop3 {
            get {
                return ResourceManager.GetString("Res_recordStop3", resourceCulture);
            }
        }
        
        public static string Res_recordStop4 {
            get {
                return ResourceManager.GetString("Res_recordStop4", resourceCulture);
            }
        }
        
        public static string Res_saveHour0 {
            get {
                return ResourceManager.GetString("Res_saveHour0", resourceCulture);
            }
        }
        
        public static string Res_saveHour1 {
            get {
                return ResourceManager.GetString("Res_saveHour1", resourceCulture);
            }
        }
        
        public static string Res_saveHour10 {
            get {
                return ResourceManager.GetString("Res_saveHour10", resourceCulture);
            }
        }
        
        public static string Res_saveHour11 {
            get {
                return ResourceManager.GetString("Res_saveHour11", resourceCulture);
            }
        }
        
        public static string Res_saveHour12 {
            get {
                return ResourceManager.GetString("Res_saveHour12", resourceCulture);
            }
        }
        
        public static string Res_saveHour13 {
            get {
                return ResourceManager.GetString("Res_saveHour13", resourceCulture);
            }
        }
        
        public static string Res_saveHour14 {
            get {
                return ResourceManager.GetString("Res_saveHour14", resourceCulture);
            }
        }
        
        public static string Res_saveHour15 {
            get {
                return ResourceManager.GetString("Res_saveHour15", resourceCulture);
            }
        }
        
        public static string Res_saveHour16 {
            get {
                return ResourceManager.GetString("Res_saveHour16", resourceCulture);
            }
        }
        
        public static string Res_saveHour17 {
            get {
                return ResourceManager.GetString("Res_saveHour17", resourceCulture);
            }
        }
        
        public static string Res_saveHour18 {
            get {
                return ResourceManager.GetString("Res_saveHour18", resourceCulture);
            }
        }
        
        public static string Res_saveHour19 {
            get {
                return ResourceManager.GetString("Res_saveHour19", resourceCulture);
            }
        }
        
        public static string Res_saveHour2 {
            get {
                return ResourceManager.GetString("Res_saveHour2", resourceCulture);
            }
        }
        
        public static string Res_saveHour20 {
            get {
                return ResourceManager.GetString("Res_saveHour20", resourceCulture);
            }
        }
        
        public static string Res_saveHour21 {
            get {
                return ResourceManager.GetString("Res_saveHour21", resourceCulture);
            }
        }
        
        public static string Res_saveHour22 {
            get {
                return ResourceManager.GetString("Res_saveHour22", resourceCulture);
            }
        }
        
        public static string Res_saveHour23 {
            get {
                return ResourceManager.GetString("Res_saveHour23", resourceCulture);
            }
        }
        
        public static string Res_saveHour3 {
            get {
                return ResourceManager.GetString("Res_saveHour3", resourceCulture);
            }
        }
        
        public static string Res_saveHour4 {
            get {
                return ResourceManager.GetString("Res_saveHour4", resourceCulture);
            }
        }
        
        public static string Res_saveHour5 {
            get {
                return ResourceManager.GetString("Res_saveHour5", resourceCulture);
            }
        }
        
        public static string Res_saveHour6 {
            get {
                return ResourceManager.GetString("Res_saveHour6", resourceCulture);
            }
        }
        
        public static string Res_saveHour7 {
            get {
                return ResourceManager.GetString("Res_saveHour7", resourceCulture);
            }
        }
        
        public static string Res_saveHour8 {
            get {
                return ResourceManager.GetString("Res_saveHour8", resourceCulture);
            }
        }
        
        public static string Res_saveHour9 {
            get {
                return ResourceManager.GetString("Res_saveHour9", resourceCulture);
            }
        }
        
        public static string Res_sec {
            get {
                return ResourceManager.GetString("Res_sec", resourceCulture);
            }
        }
        
        public static string Res_StartorStopTime {
            get {
                return ResourceManager.GetString("Res_StartorStopTime", resourceCulture);
            }
        }
        
        public static string Res_StartorStopTime1 {
            get {
                return ResourceManager.GetString("Res_StartorStopTime1", resourceCulture);
            }
        }
        
        public static string Res_StartorStopTime2 {
            get {
                return ResourceManager.GetString("Res_StartorStopTime2", resourceCulture);
            }
        }
        
        public static string Res_tabpage1 {
            get {
                return ResourceManager.GetString("Res_tabpage1", resourceCulture);
            }
        }
        
        public static string Res_tabpage2 {
            get {
                return ResourceManager.GetString("Res_tabpage2", resourceCulture);
            }
        }
        
        public static string Res_Title {
            get {
                return ResourceManager.GetString("Res_Title", resourceCulture);
            }
        }
    }
}
