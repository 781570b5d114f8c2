namespace JalvoZa.Res_DataCollectorRead {
    /// <summary>
    ///   指定した型などを検索するための、厳密に型指定されたリソース クラス。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    public class Res_CollectorReadEnd {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Res_CollectorReadEnd() {
        }
        
        /// <summary>
        ///   このクラスで使用されるキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("JalvoZa.Res_DataCollectorRead.Res_CollectorReadEnd", typeof(Res_CollectorReadEnd).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   すべての参照で、現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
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
        
        public static string Res_btnReselect {
            get {
                return ResourceManager.GetString("Res_btnReselect", resourceCulture);
            }
        }
        
        public static string Res_btnReturn {
            get {
                return ResourceManager.GetString("Res_btnReturn", resourceCulture);
            }
        }
        
        public static string Res_btnSetingChange {
            get {
                return ResourceManager.GetString("Res_btnSetingChange", resourceCulture);
            }
        }
        
        public static string Res_btnShowGraph {
            get {
                return ResourceManager.GetString("Res_btnShowGraph", resourceCulture);
            }
        }
        
        public static string Res_btnShowTable {
            get {
                return ResourceManager.GetString("Res_btnShowTable", resourceCulture);
            }
        }
        
        public static string Res_grp4 {
            get {
                return ResourceManager.GetString("Res_grp4", resourceCulture);
            }
        }
        
        public static string Res_grp5 {
            get {
                return ResourceManager.GetString("Res_grp5", resourceCulture);
            }
        }
        
        public static string Res_lbl3 {
            get {
                return ResourceManager.GetString("Res_lbl3", resourceCulture);
            }
        }
        
        public static string Res_lbl7 {
            get {
                return ResourceManager.GetString("Res_lbl7", resourceCulture);
            }
        }
        
        public static string Res_lbl8 {
            get {
                return ResourceManager.GetString("Res_lbl8", resourceCulture);
            }
        }
        
        public static string Res_lblMsg {
            get {
                return ResourceManager.GetString("Res_lblMsg", resourceCulture);
            }
        }
        
        public static string Res_strDataCollector {
            get {
                return ResourceManager.GetString("Res_strDataCollector", resourceCulture);
            }
        }
        
        public static string Res_strDataMiniInfo {
            get {
                return ResourceManager.GetString("Res_strDataMiniInfo", resourceCulture);
            }
        }
        
        public static string Res_strFileName {
            get {
                return ResourceManager.GetString("Res_strFileName", resourceCulture);
            }
        }
        
        public static string Res_strTypeData1 {
            get {
                return ResourceManager.GetString("Res_strTypeData1", resourceCulture);
            }
        }
        
        public static string Res_strTypeData10 {
            get {
                return ResourceManager.GetString("Res_strTypeData10", resourceCulture);
            }
        }
        
        public static string Res_strTypeData2 {
            get {
                return ResourceManager.GetString("Res_strTypeData2", resourceCulture);
            }
        }
        
        public static string Res_strTypeData3 {
            get {
                return ResourceManager.GetString("Res_strTypeData3", resourceCulture);
            }
        }
        
        public static string Res_strTypeData4 {
            get {
                return ResourceManager.GetString("Res_strTypeData4", resourceCulture);
            }
        }
        
        public static string Res_strTypeData5 {
            get {
                return ResourceManager.GetString("Res_strTypeData5", resourceCulture);
            }
        }
        
        public static string Res_strTypeData6 {
            get {
                return ResourceManager.GetString("Res_strTypeData6", resourceCulture);
            }
        }
        
        public static string Res_strTypeData7 {
            get {
                return ResourceManager.GetString("Res_strTypeData7", resourceCulture);
            }
        }
        
        public static string Res_strTypeData8 {
            get {
                return ResourceManager.GetString("Res_strTypeData8", resourceCulture);
            }
        }
        
        public static string Res_strTypeData9 {
            get {
                return ResourceManager.GetString("Res_strTypeData9", resourceCulture);
            }
        }
    }
}
