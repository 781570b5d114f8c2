#pragma warning disable 1591

namespace JalvoZa.Res_DataMiniRead {
    
    
    /// <summary>
    ///   ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    public class Res_SelectDataMini {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Res_SelectDataMini() {
        }
        
        /// <summary>
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("JalvoZa.Res_DataMiniRead.Res_SelectDataMini", typeof(Res_SelectDataMini).Assembly);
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
        
        public static string Res_btnReturn {
            get {
                return ResourceManager.GetString("Res_btnReturn", resourceCulture);
            }
        }
        
        public static string Res_btnStart {
            get {
                return ResourceManager.GetString("Res_btnStart", resourceCulture);
            }
        }
        
        public static string Res_chk {
            get {
                return ResourceManager.GetString("Res_chk", resourceCulture);
            }
        }
        
        public static string Res_grp1 {
            get {
                return ResourceManager.GetString("Res_grp1", resourceCulture);
            }
        }
        
        public static string Res_grp2 {
            get {
                return ResourceManager.GetString("Res_grp2", resourceCulture);
            }
        }
        
        public static string Res_grp3 {
            get {
                return ResourceManager.GetString("Res_grp3", resourceCulture);
            }
        }
        
        public static string Res_lblAlarm1 {
            get {
                return ResourceManager.GetString("Res_lblAlarm1", resourceCulture);
            }
        }
        
        public static string Res_lblAlarm2 {
            get {
                return ResourceManager.GetString("Res_lblAlarm2", resourceCulture);
            }
        }
        
        public static string Res_lblNoData {
            get {
                return ResourceManager.GetString("Res_lblNoData", resourceCulture);
            }
        }
        
        public static string Res_rdoAll {
            get {
                return ResourceManager.GetString("Res_rdoAll", resourceCulture);
            }
        }
        
        public static string Res_rdoNew {
            get {
                return ResourceManager.GetString("Res_rdoNew", resourceCulture);
            }
        }
        
        public static string Res_rdoOld {
            get {
                return ResourceManager.GetString("Res_rdoOld", resourceCulture);
            }
        }
        
        public static string Res_strCHComment {
            get {
                return ResourceManager.GetString("Res_strCHComment", resourceCulture);
            }
        }
        
        public static string Res_strCount {
            get {
                return ResourceManager.GetString("Res_strCount", resourceCulture);
            }
        }
        
        public static string Res_strInterval {
            get {
                return ResourceManager.GetString("Res_strInterval", resourceCulture);
            }
        }
        
        public static string Res_strKai {
            get {
                return ResourceManager.GetString("Res_strKai", resourceCulture);
            }
        }
        
        public static string Res_strPeriod {
            get {
                return ResourceManager.GetString("Res_strPeriod", resourceCulture);
            }
        }
        
        public static string Res_strUnit {
            get {
                return ResourceManager.GetString("Res_strUnit", resourceCulture);
            }
        }
    }
}
