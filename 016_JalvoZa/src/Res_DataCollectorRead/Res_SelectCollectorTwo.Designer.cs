#pragma warning disable 1591

namespace JalvoZa.Res_DataCollectorRead {
    
    
    /// <summary>
    ///   ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    public class Res_SelectCollectorTwo {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Res_SelectCollectorTwo() {
        }
        
        /// <summary>
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("JalvoZa.Res_DataCollectorRead.Res_SelectCollectorTwo", typeof(Res_SelectCollectorTwo).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   厳密に型指定されたこのリソース クラスを使用して、すべての検索リソースの
        ///   現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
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
        
        public static string Res_btnRenew {
            get {
                return ResourceManager.GetString("Res_btnRenew", resourceCulture);
            }
        }
        
        public static string Res_btnReturn {
            get {
                return ResourceManager.GetString("Res_btnReturn", resourceCulture);
            }
        }
        
        public static string Res_btnToNext {
            get {
                return ResourceManager.GetString("Res_btnToNext", resourceCulture);
            }
        }
        
        public static string Res_cboTypeData1 {
            get {
                return ResourceManager.GetString("Res_cboTypeData1", resourceCulture);
            }
        }
        
        public static string Res_cboTypeData2 {
            get {
                return ResourceManager.GetString("Res_cboTypeData2", resourceCulture);
            }
        }
        
        public static string Res_cboTypeData3 {
            get {
                return ResourceManager.GetString("Res_cboTypeData3", resourceCulture);
            }
        }
        
        public static string Res_cboTypeData4 {
            get {
                return ResourceManager.GetString("Res_cboTypeData4", resourceCulture);
            }
        }
        
        public static string Res_cboTypeData5 {
            get {
                return ResourceManager.GetString("Res_cboTypeData5", resourceCulture);
            }
        }
        
        public static string Res_cboTypeData6 {
            get {
                return ResourceManager.GetString("Res_cboTypeData6", resourceCulture);
            }
        }
        
        public static string Res_cboTypeData7 {
            get {
                return ResourceManager.GetString("Res_cboTypeData7", resourceCulture);
            }
        }
        
        public static string Res_cboTypeData8 {
            get {
                return ResourceManager.GetString("Res_cboTypeData8", resourceCulture);
            }
        }
        
        public static string Res_cboTypeData9 {
            get {
                return ResourceManager.GetString("Res_cboTypeData9", resourceCulture);
            }
        }
        
        public static string Res_chkShowOldData {
            get {
                return ResourceManager.GetString("Res_chkShowOldData", resourceCulture);
            }
        }
        
        public static string Res_grp {
            get {
                return ResourceManager.GetString("Res_grp", resourceCulture);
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
        
        public static string Res_lblNoData {
            get {
                return ResourceManager.GetString("Res_lblNoData", resourceCulture);
            }
        }
        
        public static string Res_msItem1 {
            get {
                return ResourceManager.GetString("Res_msItem1", resourceCulture);
            }
        }
        
        public static string Res_msItem2 {
            get {
                return ResourceManager.GetString("Res_msItem2", resourceCulture);
            }
        }
        
        public static string Res_rdoByComment {
            get {
                return ResourceManager.GetString("Res_rdoByComment", resourceCulture);
            }
        }
        
        public static string Res_rdoByKishyu {
            get {
                return ResourceManager.GetString("Res_rdoByKishyu", resourceCulture);
            }
        }
        
        public static string Res_rdoBySerialNo {
            get {
                return ResourceManager.GetString("Res_rdoBySerialNo", resourceCulture);
            }
        }
        
        public static string Res_rdoShowAll {
            get {
                return ResourceManager.GetString("Res_rdoShowAll", resourceCulture);
            }
        }
        
        public static string Res_strCHinfo {
            get {
                return ResourceManager.GetString("Res_strCHinfo", resourceCulture);
            }
        }
        
        public static string Res_strInterval {
            get {
                return ResourceManager.GetString("Res_strInterval", resourceCulture);
            }
        }
        
        public static string Res_strInterval1 {
            get {
                return ResourceManager.GetString("Res_strInterval1", resourceCulture);
            }
        }
        
        public static string Res_strInterval2 {
            get {
                return ResourceManager.GetString("Res_strInterval2", resourceCulture);
            }
        }
        
        public static string Res_strKishyu {
            get {
                return ResourceManager.GetString("Res_strKishyu", resourceCulture);
            }
        }
        
        public static string Res_strKishyuComment {
            get {
                return ResourceManager.GetString("Res_strKishyuComment", resourceCulture);
            }
        }
        
        public static string Res_strPeriod {
            get {
                return ResourceManager.GetString("Res_strPeriod", resourceCulture);
            }
        }
        
        public static string Res_strReadData {
            get {
                return ResourceManager.GetString("Res_strReadData", resourceCulture);
            }
        }
        
        public static string Res_strReadData1 {
            get {
                return ResourceManager.GetString("Res_strReadData1", resourceCulture);
            }
        }
        
        public static string Res_strReadData2 {
            get {
                return ResourceManager.GetString("Res_strReadData2", resourceCulture);
            }
        }
        
        public static string Res_strReaded {
            get {
                return ResourceManager.GetString("Res_strReaded", resourceCulture);
            }
        }
        
        public static string Res_strReaded1 {
            get {
                return ResourceManager.GetString("Res_strReaded1", resourceCulture);
            }
        }
        
        public static string Res_strReaded2 {
            get {
                return ResourceManager.GetString("Res_strReaded2", resourceCulture);
            }
        }
        
        public static string Res_strSerialNo {
            get {
                return ResourceManager.GetString("Res_strSerialNo", resourceCulture);
            }
        }
    }
}
